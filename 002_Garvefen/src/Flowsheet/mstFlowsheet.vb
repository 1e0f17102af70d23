' Loads and manages the flowsheet rows for one infant and one grid, and creates, revises and
' cancels entries in that set. The constructor and RefreshModelset build the SELECT from the
' grid's table, the infant, the revision setting, a time-frame fragment from the caller and the
' ORDER BY, then fill the set and make the first row current. Setting the current entry also
' updates the grid's comments box and label. New entries are either blank, stamped with the date
' and a rounded time, or copied forward from an earlier row that the grid's copy-forward strategy
' picks. Subclasses supply their own entry types through MakeEntry.
#Region " Namespace Imports "
Imports Garvefen.NNM
Imports NNMUtils
Imports Garvefen.ADO
Imports System.Data.Common
Imports Garvefen.ASL
#End Region

Namespace Flowsheet
#Region "mstFlowsheet"
Public Class mstFlowsheet
    Inherits mstPTDataBase


    Friend Property GridDef() As mdlGridDefinition

    Friend Property FlowsheetTimeFrameSelect() As String

    ''' <summary>
    ''' Ascending order puts the latest row last, which NewEntry relies on when copying forward.
    ''' With revisions shown, SortDateTime uses the entity time or falls back to data date plus
    ''' time, and Revision keeps later revisions after earlier ones at the same time.
    ''' </summary>
    Public Overridable ReadOnly Property OrderBySQLString() As String
        Get
            If GridDef.Grid.ShowRevisions Then
                Return " ORDER BY SortDateTime, Revision ASC"
            Else
                Return " ORDER BY DataDate, DataTime, Revision"
            End If
        End Get
    End Property

    Public Sub New(ByVal Infant As IInfant, ByVal gridDef As mdlGridDefinition, ByVal flowsheetTimeframeSelect As String, ByVal fillWithData As Boolean)

        MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

        ' Both values must be set before BuildSQLQuery, which reads them; when fillWithData is
        ' False, no query is set and nothing is loaded.
        Me.GridDef = gridDef
        Me.FlowsheetTimeFrameSelect = flowsheetTimeframeSelect

        If fillWithData Then
            SelectQuery = Me.BuildSQLQuery
            Me.Fill()
            If Count > 0 Then
                Me.CurrentEntry = Me.EntryViaDataViewIndex(0)
            End If
        End If

    End Sub

    Protected Overridable Function BuildSQLQuery() As String

        Dim strQU As String = ""

        ' Without an infant the query still runs, but it filters on fixed OrgID and PatientID
        ' values instead of an infant's.
        If Infant Is Nothing Then
            strQU = "SELECT *, isnull(EntityDateTime, DataDate + DataTime) As SortDateTime FROM " + Me.GridDef.DBTableName + _
                                     " WHERE OrgID = " + GenericADO.SQLStr("zzz") + _
                                     " AND PatientID = " + GenericADO.SQLInt(-999)
        Else
            strQU = "SELECT *, isnull(EntityDateTime, DataDate + DataTime) As SortDateTime FROM " + Me.GridDef.DBTableName + _
                    " WHERE OrgID = " + GenericADO.SQLStr(Infant.OrgID) + _
                    " AND PatientID = " + GenericADO.SQLInt(Infant.PatientID)
        End If

        ' When revisions are hidden, only rows not marked as revised are kept.
        If Me.GridDef.Grid.ShowRevisions = False Then
            strQU = strQU + " AND Revised = " + GenericADO.SQLBool(False, True)
        End If

        ' The time-frame text is appended as it stands between the WHERE conditions and the ORDER
        ' BY, so it must be empty or a fragment that continues the WHERE clause.
        strQU = strQU + Me.FlowsheetTimeFrameSelect

        strQU = strQU + Me.OrderBySQLString

        Return strQU

    End Function

    Public Overridable Sub RefreshModelset(ByVal flowsheetTimeFrameSelect As String)

        ' The DataTable is cleared first because the SelectQuery setter throws while a DataTable
        ' exists.
        DataTable = Nothing

        Me.FlowsheetTimeFrameSelect = flowsheetTimeFrameSelect

        SelectQuery = BuildSQLQuery()

        Fill()

        If Count > 0 Then

            Me.CurrentEntry = Me.EntryViaDataViewIndex(0)

        Else

            ' GridIsNothing is tested first, so a refresh with no grid shown builds none.
            If Not GridDef.GridIsNothing AndAlso GridDef.Grid.CommentsBox IsNot Nothing Then
                ' With no rows there is no entry to show, so the box is emptied rather than
                ' keeping the text it held before the refresh.
                GridDef.Grid.CommentsBox.Text = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' This set builds plain flowsheet entries; subclasses override it to return their own entry
    ''' types, which Item and EntryViaDataViewIndex then cast back.
    ''' </summary>
    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase

        Return New mdlFlowsheet(NNMGlobals.CurrentUser.MedicalStaffID, Me.Infant, Me.DataAdapter, Dr, Me.GridDef)

    End Function

    ''' <summary>
    ''' Setting the current entry also loads its LongComments into the grid's comments box. The
    ''' label shows the entry's time unless the entry is new and uncommitted.
    ''' </summary>
    ''' <summary>The entry at a row of the data view, as the flowsheet entry it is.</summary>
    Default Public Shadows ReadOnly Property Item(ByVal Index As Integer) As mdlFlowsheet
        Get
            ' Throws InvalidCastException if the entry at that row is not a flowsheet entry.
            Return DirectCast(MyBase.Entry(Index), mdlFlowsheet)
        End Get
    End Property

    Friend Overloads Property CurrentEntry() As mdlFlowsheet
        Get
            Return MyBase.CurrentEntry
        End Get

        Set(ByVal Value As mdlFlowsheet)

            ' The comments box and label are reached through the entry's own GridDef, so Value
            ' must not be Nothing.
            MyBase.CurrentEntry = Value

            ' Fill the Comments Box.
            If CurrentEntry.GridDef.Grid.CommentsBox IsNot Nothing Then

                CurrentEntry.GridDef.Grid.CommentsBox.Text = CurrentEntry.FieldStr("LongComments")

                If CurrentEntry.GridDef.Grid.CommentsLabel IsNot Nothing Then

                    If CurrentEntry.IsNewAndUncommited Then
                        CurrentEntry.GridDef.Grid.CommentsLabel.Text = "Comments for "
                    Else
                        ' A committed entry's label shows its DataTime, for example "Comments for
                        ' 14:30".
                        CurrentEntry.GridDef.Grid.CommentsLabel.Text = "Comments for " & CurrentEntry.FieldDate("DataTime").ToStrISOTimeFmt
                    End If

                End If

            End If

        End Set

    End Property

    Public Shadows ReadOnly Property EntryViaDataViewIndex(ByVal index As Integer) As mdlFlowsheet
        Get
            Return DirectCast(MyBase.EntryViaDataViewIndex(index), mdlFlowsheet)
        End Get
    End Property

    Public Sub CancelEntry()

        ' we are cancelling an entry that has never been committed.  this removes it from the mstFlowsheet and turns it into an
        ' unusable entry.

        If CurrentEntry.IsNewAndUncommited Then
            ' use the specialized deletion of new entry.
            CurrentEntry.Delete()
        Else
            ' A committed entry is kept, and its edits are rolled back to the stored values.
            CurrentEntry.RejectChanges()
        End If

    End Sub

    ''' <summary>
    ''' rowIndexToRevise is a data view index and is read only for a revision, where it must point
    ''' at an existing row.
    ''' </summary>
    Public Overridable Overloads Sub NewEntry(ByVal workingDate As Date, ByVal isRevsion As Boolean, Optional ByVal rowIndexToRevise As Integer = -1)
        If isRevsion Then

            Dim revising As mdlFlowsheet = EntryViaDataViewIndex(rowIndexToRevise)
            Me.NewEntryAsRevision(revising)

        Else

            If Count > 0 Then

                Dim copyForwardStrategy As modFlowsheetEnums.FlowsheetCopyForwardStrategy

                ' The strategy is read on each call from the grid definition's CopyForwardStrategy
                ' field.
                copyForwardStrategy = CType(GridDef.FieldInt("CopyForwardStrategy"), modFlowsheetEnums.FlowsheetCopyForwardStrategy)
                Select Case copyForwardStrategy

                    Case modFlowsheetEnums.FlowsheetCopyForwardStrategy.None
                        NewEntry()

                    Case modFlowsheetEnums.FlowsheetCopyForwardStrategy.Anyone
                        ' The last data view row is the latest one, because the query sorts
                        ' ascending by time.
                        Dim copyingFrom As mdlFlowsheet = EntryViaDataViewIndex(Me.Count - 1)
                        Me.NewCopyForwardEntry(copyingFrom)

                    Case modFlowsheetEnums.FlowsheetCopyForwardStrategy.MyStaffType
                        ' Scans back from the latest row for the first row last updated by someone
                        ' with the current user's staff type; if no row matches, a blank entry is
                        ' made.
                        For index As Integer = DataView.Count - 1 To 0 Step -1
                            If NNMMedStaff.GetStaffType(DataView(index)("UpdatedBy").ToString()) = NNMGlobals.CurrentUser.StaffTypeID Then
                                Dim copyingFrom As mdlFlowsheet = EntryViaDataViewIndex(index)
                                Me.NewCopyForwardEntry(copyingFrom)
                                Exit Sub
                            End If
                        Next index
                        NewEntry()

                    Case modFlowsheetEnums.FlowsheetCopyForwardStrategy.MyOwn
                        ' Same backward scan, but it matches rows last updated by the current
                        ' user.
                        For index As Integer = DataView.Count - 1 To 0 Step -1
                            If DataView(index)("UpdatedBy").ToString() = NNMGlobals.CurrentUser.MedicalStaffID Then
                                Dim copyingFrom As mdlFlowsheet = EntryViaDataViewIndex(index)
                                Me.NewCopyForwardEntry(copyingFrom)
                                Exit Sub
                            End If

                        Next index
                        NewEntry()

                    Case modFlowsheetEnums.FlowsheetCopyForwardStrategy.Prompt
                        ' The dialog receives this set and handles the choice, so no entry is
                        ' created directly here.
                        Using gef As New frmFlowsheetEntryCopyFromPrompt(Me, False, Nothing)
                            gef.ShowDialog()
                        End Using
                End Select
            Else
                ' With no rows there is nothing to copy, so every strategy ends in a blank entry.
                NewEntry()
            End If
        End If
    End Sub

    Public Overridable Function NewEntryAsRevision(ByVal existingEntry As mdlFlowsheet) As mdlFlowsheet
        ' Provide an overridable instantiator. 
        Dim mfs As mdlFlowsheet = Me.NewEntry
        If existingEntry IsNot Nothing Then
            ' True marks the copy as a revision, so subclasses such as the intake entry skip steps
            ' that apply only to copying forward.
            mfs.CopyFromAnotherModel(existingEntry, True)
        End If
        Return mfs
    End Function

    Public Sub NewCopyForwardEntry(ByVal existingEntry As mdlFlowsheet)
        Dim mfs As mdlFlowsheet = Me.NewEntry
        If existingEntry IsNot Nothing Then
            ' False means copy-forward, so an intake entry refreshes its nutrient values from its
            ' current formula.
            mfs.CopyFromAnotherModel(existingEntry, False)
        End If
    End Sub

    Public Overridable Overloads Function NewEntry() As mdlFlowsheet
        Dim newEntryModel As mdlFlowsheet = MyBase.NewEntry()
        ' Each date or time column is filled only if the table has it; dates come from the local
        ' clock and times from GetEntryTime.
        If newEntryModel.FieldExists("DataDate") Then
            newEntryModel("DataDate") = Now.Date
        End If
        If newEntryModel.FieldExists("DataTime") Then
            newEntryModel("DataTime") = GetEntryTime()
        End If
        If newEntryModel.FieldExists("StartDate") Then
            newEntryModel("StartDate") = Now.Date
        End If
        If newEntryModel.FieldExists("StartTime") Then
            newEntryModel("StartTime") = GetEntryTime()
        End If
        Return newEntryModel

    End Function

    Private Function GetEntryTime() As String
        ' The server's time is used, and the minutes are read as the last two characters, so the
        ' formatted time must end with them.
        Dim mstCurrentTime As String = ICLADO.SQLServerDateTime.ToStrISOTimeFmt
        If NNMConfig.NNMConfigItem("NursingUseCurrentTime") Then
            Return mstCurrentTime
        Else
            ' the current time, truncated to the previous or equal 30 minute interval.
            Dim mstCurrentMinutes As Integer = CInt(Right(mstCurrentTime, 2))
            If mstCurrentMinutes = 30 Then
                Return mstCurrentTime
            End If
            ' For example, 14:12 gives 14:00, 14:47 gives 14:30 and 14:30 stays as it is.
            If mstCurrentMinutes < 30 Then
                Return CStr(CInt(Left(mstCurrentTime, 2))) & ":00"
            End If
            If mstCurrentMinutes > 30 Then
                Return CStr(CInt(Left(mstCurrentTime, 2))) & ":30"
            End If
            Return mstCurrentTime
        End If
    End Function

    Protected Overrides Property SelectQuery() As String
        Get
            Return DataAdapter.SelectCommand.CommandText
        End Get
        Set(ByVal Value As String)
            ' The query can be changed only before a DataTable is loaded; the new adapter uses the
            ' connection's current transaction, and a failure to create it throws.
            If DataTable Is Nothing Then
                Dim Transaction As IDbTransaction = Nothing
                Transaction = GenericADO.CnGetTransaction(Connection)
                If GenericADO.CreateDataAdapter(DataAdapter, Connection, Transaction, Value) = False Then
                    Throw New Exception("Could not create DataAdapter for ModetSet.")
                End If
            Else
                Throw New Exception("SelectQuery is Read-Only when the DataTable is a valid instance.")
            End If
        End Set
    End Property

End Class

#End Region

End Namespace 'Garvefen.Flowsheet
