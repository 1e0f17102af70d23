' Loads or creates a MedicationAllergies record for an infant through ModelDataSeed, then checks
' it before commit. ValidateEntryForCommit runs the base checks first and then the field checks in
' a fixed order. The first check that fails records a single message through SetError and stops
' the remaining checks.
Imports C1.Win.C1TrueDBGrid


Imports System.Runtime.InteropServices

Namespace NNM
Public Class mdlNNMMedAllergyEntry
    Inherits mdlPTDataBase

    Public Shared Function GetMedAllergy(Infant As NNMInfant, MedicationAllergyID As Integer) As mdlNNMMedAllergyEntry
        ' The filter pairs the allergy ID with the infant's OrgID, so an ID from another
        ' organisation finds no row. Both values are formatted by GenericADO helpers before being
        ' joined into the text.
        Dim seed = ModelDataSeed.GetEntrySeed(Infant, "MedicationAllergies", _
                                "MedicationAllergyID = " & GenericADO.SQLInt(MedicationAllergyID) & " AND OrgID = " & GenericADO.SQLStr(Infant.OrgID))
        Return New mdlNNMMedAllergyEntry(seed)
    End Function

    Public Shared Function CreateMedAllergy(Infant As NNMInfant) As mdlNNMMedAllergyEntry
        Dim seed = ModelDataSeed.CreateEntrySeed(Infant, "MedicationAllergies")
        Return New mdlNNMMedAllergyEntry(seed)
    End Function

    Sub New(seed As ModelDataSeed)
        MyBase.New(seed)
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean
        ' An entry with no changes passes without running any check, including the base class
        ' checks.
        If HasChanges Then
            If Not MyBase.ValidateEntryForCommit Then Return False
            If Not Validate_MedicationListCode() Then Return False
            If Not Validate_ReactionListID() Then Return False
            If Not Validate_SeverityListID() Then Return False
            If Not Validate_OnsetDate() Then Return False
            If Not Validate_InactiveDate() Then Return False
        End If

        Return True
    End Function

    Function Validate_SeverityListID() As Boolean
        ' A stored value of 0 counts as no severity selected.
        If FieldInt("SeverityListID") = 0 Then
            Me.SetError("A severity must be selected.")
            Return False
        End If

        Return True
    End Function

    Function Validate_ReactionListID() As Boolean
        If FieldInt("ReactionListID") = 0 Then
            Me.SetError("A reaction must be selected.")
            Return False
        End If

        Return True
    End Function

    Function Validate_MedicationListCode() As Boolean
        If FieldIsNull("MedicationCodeGeneralCode") Then
            Me.SetError("A medication must be selected.")
            Return False
        End If

        Return True
    End Function

    Function Validate_OnsetDate() As Boolean
        If Not FieldIsNull("StartDate") Then
            ' The comparison uses the database server's clock through Connection, not the local
            ' machine's time.
            If FieldDate("StartDate") > GenericADO.SQLServerDateTime(Connection) Then
                Me.SetError("Onset Date can not be in the future.")
                Return False
            End If
        End If

        If Not FieldIsNull("StartDate") Then
            ' The birth time is cut to its date, so any onset on the birth day passes. For
            ' example, a birth at 14:30 with a start of that day at 00:00 is accepted.
            ' BirthDateTime must have a value.
            If FieldDate("StartDate") < NDDateTime.DateOnly(Infant.BirthDateTime.Value) Then
                Me.SetError("Start Date can not be earlier than the Birth Date.")
                Return False
            End If
        End If

        Return True
    End Function

    Function Validate_InactiveDate() As Boolean
        If Not FieldIsNull("InactiveDate") Then
            If FieldDate("InactiveDate") > GenericADO.SQLServerDateTime(Connection) Then
                Me.SetError("Inactive Date can not be in the future.")
                Return False
            End If
        End If

        ' AndAlso means StartDate is compared only when an inactive date is present.
        If Not FieldIsNull("InactiveDate") AndAlso _
           FieldDate("StartDate") > FieldDate("InactiveDate") Then
            Me.SetError("The Inactive Date date can not be earlier than the Onset Date.")
            Return False
        End If

        If Not FieldIsNull("InactiveDate") Then
            ' As with the onset, any inactive date on the birth day itself is accepted.
            If FieldDate("InactiveDate") < NDDateTime.DateOnly(Infant.BirthDateTime.Value) Then
                Me.SetError("Inactive Date can not be earlier than the Birth Date.")
                Return False
            End If

        End If

        Return True
    End Function

End Class
End Namespace
