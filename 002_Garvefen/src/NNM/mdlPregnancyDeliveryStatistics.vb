' Validates and saves the delivery statistics for a pregnancy, reading birth and mother data
' through the seed's infant. The Field setter maps DBNull to an empty string for the labor times
' and the delivering doctor fields, and SetDefaultValues also starts those fields empty, so
' validation tests the onset time as trimmed text and the onset date by DBNull. Commit copies the
' pregnancy key from the parent before the base commit. ValidateEntryForCommit checks labor onset
' against the birth moment and the stated mother age against her date of birth.
Imports System.Math


Namespace NNM

Public Class mdlPregnancyDeliveryStatistics
    Inherits mdlPTDataBase

    Private Property MyParentInfant As NNMInfant
    Public Sub New(ByVal seed As ModelDataSeed)
        MyBase.New(seed)
        MyParentInfant = seed.Infant
    End Sub

    Default Public Overrides Property Field(FieldName As String) As Object
        Get
            Return MyBase.Field(FieldName)
        End Get
        Set(ByVal value As Object)
            Select Case FieldName.ToLower
                Case "laboronsettime", "laborcompletetime", "doctoriddelivering", "doctorgroupiddelivering"
                    If IsDBNull(value) Then
                        MyBase.Field(FieldName) = String.Empty
                    Else
                        MyBase.Field(FieldName) = value
                    End If
                Case Else
                    MyBase.Field(FieldName) = value
            End Select
        End Set

    End Property

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()

        'Set defaults for various types of data
        Field("laboronsettime") = ""
        Field("laborcompletetime") = ""
        Field("doctoriddelivering") = ""
        Field("doctorgroupiddelivering") = ""

    End Sub

    Public Overrides Function Commit() As Boolean
        ' Only the pregnancy key is copied here, and it overwrites any earlier value just before
        ' the base commit.
        Field("PregnancyID") = MyParentInfant.PregnancyModel("PregnancyID")
        Return MyBase.Commit
    End Function
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit() Then Return False

        If Not Me.HasChanges Then
            Return True
        End If

        ' The birth moment joins the live-birth model's separate date and time values, and it is
        ' used only when both the labor onset date and time are present.
        Dim BirthDateTime As DateTime = DbDateTimeCombine(CType(Infant, NNMInfant).InfantLiveBirthModel("BirthDate"), CType(Infant, NNMInfant).InfantLiveBirthModel("BirthTime"))


        ' There are four cases: with both onset date and time present, the onset is compared with
        ' birth; a date alone or a time alone is rejected; with neither, the entry passes. For
        ' example, onset at 23:00 and birth at 22:30 on the same day puts labor after birth, so
        ' the entry fails.
        If Not IsDBNull(Field("LaborOnsetDate")) And Trim(DbStr(Field("LaborOnsetTime"))) <> "" Then
            Dim LaborDateTime As DateTime = DbDateTimeCombine(Field("LaborOnsetDate"), Field("LaborOnsetTime"))
            If LaborDateTime > BirthDateTime Then
                SetError("Labor Onset Date/Time cannot be later than Birth Date/Time.")
                Err.FieldName = "LaborOnsetDate"
                Return False
            End If
        ElseIf Not IsDBNull(Field("LaborOnsetDate")) AndAlso Trim(DbStr(Field("LaborOnsetTime"))) = "" Then
            SetError("If Labor Onset Date is entered then Labor Onset Time must be entered.")
            Err.FieldName = "LaborOnsetDate"
            Return False
        ElseIf Trim(DbStr(Field("LaborOnsetTime"))) <> "" AndAlso IsDBNull(Field("LaborOnsetDate")) Then
            SetError("If Labor Onset Time is entered then Labor Onset Date must be entered.")
            ' Even when only the time is filled in, the error is attached to the date field, as in
            ' the other two branches.
            Err.FieldName = "LaborOnsetDate"
            Return False
        End If


        ' Mother age is checked only when it is entered. If the mother's date of birth is known,
        ' the stated age must equal AgeInYears from that date to the infant's birth date, so a
        ' stated 30 against a computed 29 fails.
        If Not IsDBNull(Field("MotherAge")) Then
            If Not IsDBNull(CType(Infant, NNMInfant).motherModel("DateOfBirth")) Then
                Dim DateOfBirth As Date = DbDate(CType(Infant, NNMInfant).motherModel("DateOfBirth"))
                Dim PassedMotherAge As Integer = DbInt(Field("MotherAge"))
                Dim calculatedAge As Integer = AgeInYears(DbDate(DateOfBirth), DbDate(CType(Infant, NNMInfant).InfantLiveBirthModel("BirthDate")))
                If PassedMotherAge <> calculatedAge Then
                    SetError("Age at Delivery is not consistent with Mother's birth date and delivery date.")
                    Err.FieldName = "MotherAge"
                    Return False
                End If
            End If
            ' This lower bound applies whether or not a date of birth was available for the
            ' consistency check above.
            If DbInt(Field("MotherAge")) < 5 Then
                SetError("Age at Delivery invalid.")
                Err.FieldName = "MotherAge"
                Return False

            End If

        End If

        Return True
    End Function
    'This function should be overriden in most database class extensions
    Public Overrides ReadOnly Property AuditExcludedColumns As List(Of String)
        Get
            Return New List(Of String) From {"updatedby", "updatedon"}
        End Get
    End Property

End Class
End Namespace
