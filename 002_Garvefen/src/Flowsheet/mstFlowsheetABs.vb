' Defines the entry and the entry set for the ABs flowsheet grid; the set builds its rows as ABs
' entries through MakeEntry, so each row gets the extra commit checks. An Activity is required
' when any event measurement is entered and the grid has that column, and an EntryType is required
' when any measurement or an observation is entered.
Namespace Flowsheet
Public Class mdlFlowsheetABs
    Inherits mdlFlowsheet


    Public Overrides Function ValidateEntryForCommit() As Boolean
        If MyBase.ValidateEntryForCommit() = False Then
            Return False
        End If
        ' Filling any one of these six event fields makes Activity required, but only when the
        ' NrsABs grid shows an Activity column.
        If FieldIsNullOrEmpty("HR") = False _
            OrElse FieldIsNullOrEmpty("Color") = False _
            OrElse FieldIsNullOrEmpty("LengthOfBrady") = False _
            OrElse FieldIsNullOrEmpty("RespPattern") = False _
            OrElse FieldIsNullOrEmpty("Stimulation") = False _
            OrElse FieldIsNullOrEmpty("SaO2") = False _
        Then
            If GridDef.FindColumn("NrsABs", "Activity") IsNot Nothing Then
                If Validate_FieldIsRequired("Activity", "") = False Then
                    ' ClearError drops the generic required-field message so that only this
                    ' specific one is shown.
                    ClearError()
                    SetError("An activity must be selected if any other data is entered for an event.")
                    Return False
                End If
            End If
        End If
        ' Observation also counts here, so an entry with only an observation needs an EntryType
        ' but no Activity; an entry with all of these fields empty passes.
        If FieldIsNullOrEmpty("HR") = False _
            OrElse FieldIsNullOrEmpty("Color") = False _
            OrElse FieldIsNullOrEmpty("LengthOfBrady") = False _
            OrElse FieldIsNullOrEmpty("RespPattern") = False _
            OrElse FieldIsNullOrEmpty("Stimulation") = False _
            OrElse FieldIsNullOrEmpty("SaO2") = False _
            OrElse FieldIsNullOrEmpty("Observation") = False _
        Then
            If Validate_FieldIsRequired("EntryType", "") = False Then
                ClearError()
                SetError("You must choose an entry type.")
                Return False
            End If
        End If

        Return True
    End Function

    Friend Sub New(ByVal UserID As String, ByVal Infant As IInfant, ByVal Da As System.Data.Common.DbDataAdapter, ByVal DrEntry As System.Data.DataRow, ByVal gd As mdlGridDefinition)
        MyBase.New(UserID, Infant, Da, DrEntry, gd)
    End Sub

End Class

Public Class mstFlowsheetABs
    Inherits mstFlowsheet

    Public Sub New(ByVal Infant As IInfant, ByVal gridDef As mdlGridDefinition, ByVal flowsheetTimeframeSelect As String)
        ' The set is filled as soon as it is built.
        MyBase.New(Infant, gridDef, flowsheetTimeframeSelect, True)
    End Sub


    Private Overloads Function NewEntry() As mdlFlowsheet

        ' The cast throws unless the base set returned an ABs entry.
        Return DirectCast(MyBase.NewEntry(), mdlFlowsheetABs)

    End Function


    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        ' Building ABs entries here makes every loaded row use the validation above.
        Return New mdlFlowsheetABs(Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID, Me.Infant, Me.DataAdapter, Dr, Me.GridDef)
    End Function

End Class
End Namespace
