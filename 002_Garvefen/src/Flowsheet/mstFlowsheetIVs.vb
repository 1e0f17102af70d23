Imports Garvefen.NNM

Namespace Flowsheet
Public Class mstFlowsheetIVs
    Inherits mstFlowsheet

    ''' <summary>
    ''' When revisions are shown, rows sort by SortID so each IV's revisions sit together in
    ''' Revision order. SortID is defined only by the query built when there is an infant.
    ''' </summary>
    Public Overrides ReadOnly Property OrderBySQLString() As String
        Get
            'the order by clause is always the same for IVs at this point
            If GridDef.Grid.ShowRevisions Then
                Return " ORDER BY SortID, Revision ASC"
            Else
                Return " ORDER BY IVIDUserAssigned, Revision"
            End If
        End Get
    End Property

    Public Overrides Sub RefreshModelset(ByVal flowsheetTimeFrameSelect As String)
        'we have a different order by clause for IVs
        Me.DataTable = Nothing
        Me.FlowsheetTimeFrameSelect = flowsheetTimeFrameSelect
        If Infant Is Nothing Then 'This might happen if we are in development
            ' With no infant the select still runs against the table. The filter uses fixed
            ' literal values.
            SelectQuery = "SELECT * FROM " & GridDef.DBTableName & " WHERE OrgID = " & SQLStr("zzz") & " AND PatientID = " & SQLInt(-999)
        Else 'See whether only for this Patient.
            ' SortID is EntityIVIDUserAssigned, or IVIDUserAssigned when that is null, so every
            ' row has a grouping key.
            SelectQuery = "SELECT *, isnull(EntityIVIDUserAssigned, IVIDUserAssigned) As SortID FROM " & GridDef.DBTableName & " WHERE OrgID = " & SQLStr(Infant.OrgID) & " AND PatientID = " & SQLInt(Infant.PatientID)
        End If
        'Filter for current active if we're not showing revisions:
        If Not GridDef.Grid.ShowRevisions Then SelectQuery = SelectQuery & " AND Revised = " & SQLBool(False) & " AND StopDate IS NULL "
        ' The time-frame filter is written against DataDate/DataTime. IVs are placed in the frame
        ' by their start date and time instead.
        SelectQuery = SelectQuery & FlowsheetTimeFrameSelect.Replace("DataDate", "StartDate").Replace("DataTime", "StartTime")
        SelectQuery = SelectQuery & Me.OrderBySQLString
        Fill()
        If Me.Count > 0 Then
            CurrentEntry = Me.Item(0)
        End If

    End Sub

    Public Sub New(ByVal Infant As IInfant, ByVal gridDef As mdlGridDefinition, ByVal flowsheetTimeframeSelect As String)
        MyBase.New(Infant, gridDef, flowsheetTimeframeSelect, False)
        RefreshModelset(flowsheetTimeframeSelect)
    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        Return New mdlFlowsheetIVs(NNMGlobals.CurrentUser.MedicalStaffID, Infant, Me.DataAdapter, Dr, Me.GridDef)
    End Function

    ''' <summary>
    ''' Typed wrapper. The CType throws if the base returns a different model type.
    ''' </summary>
    Private Overloads Function NewEntry() As mdlFlowsheetIVs
        Return CType(MyBase.NewEntry(), mdlFlowsheetIVs)
    End Function

    ''' <summary>
    ''' Creates a new entry.
    ''' If this is for a standard new entry then we handle the "IV Continuation" option automatically by doing the following:
    ''' 1) If the date/time is after the "Run Through Time" then query to find all IVs for the specified infant that do not have a stop
    '''    date/time and are not revised.  Then if no records are returned we just call MyBase.NewEntry for a normal new entry.
    ''' 2) If there are records we ask the user if this is a continuation of an old IV via a Yes/No message box.  If the user answer no
    '''    then we return the result of MyBase.NewEntry() for a normal new entry.
    ''' 3) If the user answers yes then we open the IV Continaution form which filters for the specified infant and shows a grid to allow
    '''    the user to select an IV.  If nothing selected (escaped or clicked cancel) then we return Nothing.
    ''' 4) If an IV was selected on the IV Continuation form we copy it to create a new entry.  We then copy all fields except those that
    '''    the user would fill in on a normal create from the original IV to the new entry.  And we set the ContinuedFromID field.
    ''' </summary>
    ''' <param name="workingDate"></param>
    ''' <param name="isRevsion"></param>
    ''' <param name="rowIndexToRevise"></param>
    ''' <remarks></remarks>
    Public Overrides Sub NewEntry(ByVal workingDate As Date, ByVal isRevsion As Boolean, Optional ByVal rowIndexToRevise As Integer = -1)
        'If this is a revision entry or the date is before the Run Through Time then just create a "normal" new entry
        If isRevsion Then
            MyBase.NewEntry(workingDate, isRevsion, rowIndexToRevise)
            ' A revision always starts with no stop date and time, so it passes the StopDate IS
            ' NULL filter used when revisions are hidden.
            CurrentEntry("StopDate") = DBNull.Value
            CurrentEntry("StopTime") = DBNull.Value
            Exit Sub
        End If
        ' CDate throws if the config value is not a date. Only its time of day is compared.
        Dim ivContinuedTime As Date = CDate(NNM.NNMConfig.NNMConfigItem("IVContinuedTime"))
        'First check whether the working date is after the ivContinuedTime -- if not, just do the normal new entry process (don't look for a continued)
        If ICLADO.SQLServerDateTime.TimeOfDay < ivContinuedTime.TimeOfDay Then
            Dim dt As DataTable = Nothing
            ' The window is the 24 hours ending at FlowsheetStartTime on workingDate, taken as a
            ' midnight date. With 07:00 on day D, it runs from D-1 07:00 up to, but not including,
            ' D 07:00.
            Dim whereClause As String = "select * from NrsIVs where " _
                & " nrsivs.orgid = " & SQLStr(Infant.OrgID) _
                & " and nrsivs.patientid = " & Infant.PatientID _
                & " and nrsivs.startdate + nrsivs.starttime >= " & SQLDateTime(workingDate.Add(CDate(NNMConfig.NNMConfigItem("FlowsheetStartTime")).TimeOfDay).AddDays(-1), True) _
                & " and nrsivs.startdate + nrsivs.starttime < " & SQLDateTime(workingDate.Add(CDate(NNMConfig.NNMConfigItem("FlowsheetStartTime")).TimeOfDay), True) _
                & " and stopdate is null and revised = 0  "
            Dim continuedFromIDs As String = ""
            For Each iv As mdlFlowsheetIVs In Me
                ' IVs already continued on this flowsheet are excluded, so the same IV is not
                ' offered twice.
                If iv.FieldStr("ContinuedFromID") <> "" Then continuedFromIDs = CCM(continuedFromIDs, SQLStr(iv.FieldStr("ContinuedFromID")), ",")
            Next
            ' With no continued IVs the clause is left out, since an empty IN list is invalid SQL.
            If continuedFromIDs <> "" Then whereClause = whereClause & " AND IVIDUserAssigned NOT IN (" & continuedFromIDs & ")"
            ICLADO.CreateAndFillDt(whereClause, dt)
            ' With no candidates there is no prompt, and a normal new entry is made at the end.
            If dt.Rows.Count > 0 Then
                If MsgBox("Is this a continuation of an IV from the prior flowsheet?", MsgBoxStyle.YesNo, "IV Continuation") = MsgBoxResult.Yes Then
                    Using frmIVCont As New frmIVContinuationChoose(dt)
                        ' Cancel or Escape on the chooser falls through to the normal new entry at
                        ' the end.
                        If frmIVCont.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Dim newIV As mdlFlowsheetIVs = NewEntry()
                            Dim oldRow As DataRow = frmIVCont.SelectedIV
                            Dim oldIV As New mdlFlowsheetIVs(UserID, Infant, Me.DataAdapter, oldRow, Me.GridDef)
                            ' Skipped: identity, revision and audit fields, the new IV's own ID,
                            ' times and comments, and ContinuedFromID, which is set next from the
                            ' old IV.
                            Dim excludedFields() As String = {"Revision", "Revised", "NrsIVsID", "UpdatedBy", "UpdatedOn", "IVIDUserAssigned", _
                                                              "StartDate", "StartTime", "StopDate", "StopTime", "LongComments", "ContinuedFromID"}
                            oldIV.CopyTo(newIV, excludedFields)
                            newIV.FieldStr("ContinuedFromID") = oldIV.FieldStr("IVIDUserAssigned")
                            ' Leave here so the base NewEntry below does not add a second entry.
                            Exit Sub
                        End If
                    End Using
                End If
            End If
        End If
        MyBase.NewEntry(workingDate, isRevsion, rowIndexToRevise)
    End Sub

End Class
End Namespace
