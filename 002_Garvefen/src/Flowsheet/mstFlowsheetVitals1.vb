' Builds vitals flowsheet entries. Each data row becomes an mdlFlowsheetVitals1 stamped with the
' current user's medical staff ID.
Imports Garvefen.NNM

Namespace Flowsheet
Public Class mstFlowsheetVitals1

    Inherits mstFlowsheet

    Public Sub New(ByVal Infant As IInfant, ByVal gridDef As mdlGridDefinition, ByVal flowsheetTimeframeSelect As String)
        MyBase.New(Infant, gridDef, flowsheetTimeframeSelect, True)
    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        Return New mdlFlowsheetVitals1(NNMGlobals.CurrentUser.MedicalStaffID, Infant, DataAdapter, Dr, GridDef)
    End Function

    ''' <summary>
    ''' Because this is Shadows, the method is chosen by the variable's declared type, so calls
    ''' through an mstFlowsheet reference reach the base NewEntry.
    ''' </summary>
    Public Shadows Function NewEntry() As mdlFlowsheet
        Return CType(MyBase.NewEntry(), mdlFlowsheetVitals1)
    End Function

End Class
End Namespace
