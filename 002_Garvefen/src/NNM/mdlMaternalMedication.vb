' Wraps rows of the MaternalMedications table as model entries. Shared factory methods either load
' an existing row by its ID or create a new one, and the private constructor makes them the only
' way to build an instance. Commit and delete checks run the base class checks first, then this
' table's own rules, stopping at the first rule that fails. A small wrapper class opens the dialog
' for entering a new medication ID and passes any exception to the generic error prompt.
Option Strict Off
Option Explicit On
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
Public Class mdlMaternalMedication
    Inherits mdlSetupBaseWithClassifiers

    Public Shared Function GetMaternalMedication(ByVal MaternalMedicationCodeID As String) As mdlMaternalMedication

        ' Looks up one row by its ID, quoted through SQLStr; when no row matches, the seed is
        ' Nothing and the caller gets Nothing rather than an error.
        Dim DataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("MaternalMedications", "MaternalMedicationsID = " & GenericADO.SQLStr(MaternalMedicationCodeID), Nothing)


        If IsNothing(DataSeed) Then
            Return Nothing
        Else
            Return New mdlMaternalMedication(DataSeed)
        End If

    End Function

    Public Shared Function CreateMaternalMedication() As mdlMaternalMedication
        ' Gives an entry for a new row, unlike GetMaternalMedication, which needs an existing ID.
        Dim DataSeed = ModelDataSeed.CreateEntrySeed("MaternalMedications")
        Return New mdlMaternalMedication(DataSeed)
    End Function

    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub
    Public Overrides ReadOnly Property AuditRenamedColumns() As System.Collections.Specialized.StringDictionary
        Get
            Dim rtnStringDictionary As New System.Collections.Specialized.StringDictionary

            ' Rename table columns for audit reporting.
            rtnStringDictionary.Add("availablefornicubilling", "NICUShortList")

            Return rtnStringDictionary
        End Get
    End Property

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
        ' DefaultValues must be set on any Number-type columns where default value should be null as well as any other 
        ' columns where the default would not be blank, 0, or false.  Blank, 0, and false do not have to be set as default.

    End Sub
    ''' <summary>
    ''' Each rule returns False at its first failure, so only one error is reported per attempt; the
    ''' quote check comes after the uniqueness check, so a duplicate ID that also contains a quote
    ''' is reported as a duplicate.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean

        If Not MyBase.ValidateEntryForCommit() Then Return False

        If Not Validate_FieldIsRequired("MaternalMedicationsID", "MaternalMedication ID") Then Return False

        If Not Validate_FieldIsUnique("MaternalMedication", "MaternalMedicationsID", "MaternalMedication ID") Then Return False '- The parameters are ReferenceIdentifier ("User Friendly Name")

        If DbStr(Me.Item("MaternalMedicationsID")).Contains("'") Then SetError("Maternal Medication ID cannot contain the single quote (') character.", "MaternalMedicationsID") : Return False

        If Not Validate_FieldIsRequired("Description", "Description") Then Return False

        If Not Validate_FieldIsUnique("Maternal Medication", "Description", "Description") Then Return False

        Return True

    End Function
    Public Overrides Function ValidateEntryForDelete() As Boolean
        If Not MyBase.ValidateEntryForDelete() Then Return False


        ' Deletion is refused while any InfMaternalMeds row still refers to this ID; TOP 1 is
        ' enough because only whether a row exists matters.
        If Not Validate_EntryIsNotInUse("Maternal Medications", "Select TOP 1 MaternalMedicationID from InfMaternalMeds where MaternalMedicationID  = " & SQLStr(Me.FieldStr("MaternalMedicationsID"))) Then Return False

        Return True

    End Function

End Class

Public Class wrapMaternalMedicationEnterID
    Public Sub ShowFrm()
        Try
            ShowDialog(New frmMaternalMedicationEnterID())
        Catch ex As Exception
            Dim eMsg As String = ""
            GenericErrorPrompt(ex, eMsg, True, False)
        End Try
    End Sub
End Class
End Namespace
