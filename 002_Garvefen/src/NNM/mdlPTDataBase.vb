' Loads one infant's PatientDataForDate rows and lets callers pick the row for a given day; each
' row becomes an mdlPatientDataForDate bound to this collection's data adapter and infant.
Imports System.Data.Common

Namespace NNM

Public Class mstPatientDataForDate
    Inherits mstPTDataBase

    Public Sub New(ByVal infant As NNMInfant)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, infant)
        SelectQuery = "SELECT * FROM PatientDataForDate WHERE OrgID = " & SQLStr(infant.OrgID) & " AND PatientID = " & infant.PatientID

    End Sub

    Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
        Return New mdlPatientDataForDate(DataAdapter, Dr, Infant)
    End Function

    Default Public ReadOnly Property PatientDataForDateAsOf(ByVal asOfDate As Date) As mdlPatientDataForDate
        Get
            ' An empty collection returns Nothing without searching.
            If Count = 0 Then Return Nothing
            ' Time of day is dropped before matching, so an asOfDate of 14:30 on some day finds
            ' that day's DataDate row.
            Return CType(FindEntry("DataDate = " & SQLDate(asOfDate.Date, True), ""), mdlPatientDataForDate)
        End Get

    End Property
End Class

Public Class mdlPatientDataForDate
    Inherits mdlPTDataBase

    Public Sub New(ByVal Da As DbDataAdapter, ByVal Dr As DataRow, infant As IInfant)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, infant, Da, Dr)
    End Sub

    Public Sub New(ByVal ds As ModelDataSeed)
        MyBase.New(ds)
    End Sub

End Class

End Namespace
