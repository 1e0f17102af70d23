' Maternal complication code records are loaded by ID or created blank through a data seed, then
' checked before they are committed or deleted. Commit checks run after the base class checks
' pass, in a fixed order, and stop at the first failure. Delete is refused while any row of
' InfMaternalComps still holds the record's ID. A separate wrapper opens the form for entering an
' ID as a modal dialog and sends any exception to the generic error prompt.
#Region " Imports "
Imports Garvefen.NNM.FormWrapperOnly
#End Region

Namespace NNM
Public Class mdlMaternalComplication
    Inherits mdlSetupBaseWithClassifiers

#Region " Constructors "


    ''' <summary>
    ''' Returns Nothing instead of failing when no row matches; the ID goes through SQLStr before it
    ''' is joined into the filter text.
    ''' </summary>
    Public Shared Function GetMaternalComplication(ByVal MaternalComplicationCodeID As String) As mdlMaternalComplication

        Dim Seed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("MaternalComplications", "MaternalComplicationsID = " & SQLStr(MaternalComplicationCodeID), Nothing)
        If IsNothing(Seed) Then
            Return Nothing
        End If
        Return New mdlMaternalComplication(Seed)

    End Function


    ''' <summary>
    ''' The seed is built blank for the MaternalComplications table, so the entry stays new until it
    ''' is committed.
    ''' </summary>
    Public Shared Function CreateMaternalComplication() As mdlMaternalComplication

        Return New mdlMaternalComplication(ModelDataSeed.CreateEntrySeed("MaternalComplications"))

    End Function


    ''' <summary>
    ''' Private, so instances come only from the two factory functions above.
    ''' </summary>
    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub


#End Region

#Region " Overrides "


    ''' <summary>
    ''' A new dictionary is built on every read, mapping the column availablefornicubilling to the
    ''' audit name NICUShortList.
    ''' </summary>
    Public Overrides ReadOnly Property AuditRenamedColumns() As System.Collections.Specialized.StringDictionary
        Get
            Return New System.Collections.Specialized.StringDictionary From {
                {"availablefornicubilling", "NICUShortList"}
            }
        End Get
    End Property


    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()


    End Sub


    Public Overrides Function ValidateEntryForCommit() As Boolean

        If Not MyBase.ValidateEntryForCommit() Then
            Return False
        End If

        If Not Me.Validate_FieldIsRequired("MaternalComplicationsID", "MaternalComplication ID") Then
            Return False
        End If

        ' The uniqueness check runs before the quote check, so a duplicate ID reports the
        ' uniqueness error first.
        If Not Me.Validate_FieldIsUnique("MaternalComplication", "MaternalComplicationsID", "MaternalComplication ID") Then
            Return False
        End If

        ' The ID is later joined into SQL text, as in the delete check, so a quote is rejected
        ' here and the error is tied to the ID field.
        If DbStr(Me("MaternalComplicationsID")).Contains("'") Then
            SetError("Maternal Complication ID cannot contain the single quote (') character.")
            Err.FieldName = "MaternalComplicationsID"
            Return False
        End If

        If Not Me.Validate_FieldIsRequired("Description", "Description") Then
            Return False
        End If

        If Not Me.Validate_FieldIsUnique("Maternal Complication", "Description", "Description") Then
            Return False
        End If

        Return True

    End Function


    Public Overrides Function ValidateEntryForDelete() As Boolean

        If Not MyBase.ValidateEntryForDelete() Then
            Return False
        End If


        ' TOP 1 is enough because only whether a matching row exists matters.
        If Not Me.Validate_EntryIsNotInUse("Maternal Complications", "Select TOP 1 MaternalComplicationsID from InfMaternalComps where MaternalComplicationsID  = " & SQLStr(Me.FieldStr("MaternalComplicationsID"))) Then
            Return False
        End If

        Return True
    End Function


#End Region

End Class


#Region " MaternalComplication Record "


''' <summary>This class is a wrapper around the MaternalComplication Record form.  It is designed to provide
''' a simple interface for entering a MaternalComplication ID, and redisplaying that MaternalComplication as an entry -
''' whether that MaternalComplication currently exists or not.</summary>
Public Class wrapMaternalComplicationEnterID


    Public Sub New()

    End Sub


    ''' <summary>This method shows the MaternalComplication record form and allows the user to enter a new MaternalComplication
    ''' ID directly.  It will then display the Maternal Complication record (whether it is new or not).</summary>
    Public Sub ShowFrm()
        Try
            ' The call blocks until the form closes.
            Call modFormWrapper.ShowDialog(New frmMaternalComplicationEnterID)

        Catch Ex As Exception
            GenericErrorPrompt(Ex, "", True, False)

        End Try
    End Sub


End Class


#End Region

End Namespace
