' Shows a list of codes as checkable grid rows and writes the checked set back to an entity's
' child table. SetScreenValue merges the code source with the stored rows: stored codes come in
' checked, other active codes unchecked, and the grid is bound sorted with checked rows first.
' GetScreenValue walks the grid rows and adds or deletes entity rows by code ID. An AfterColUpdate
' handler commits each edit at once, so GetScreenValue reads the latest checkbox state.
' SetScreenValue must run before GetScreenValue, because GetScreenValue reads the DataView that
' SetScreenValue bound.
Option Strict On
Option Explicit On

Imports System.Reflection
Imports System.Reflection.Emit
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms.Control
Imports C1.Win.C1Input
Imports System.BitConverter
Imports System.Data.OleDb
Imports System.Object
Imports System.Math
Imports System.Drawing.Bitmap
Imports System.Reflection.Missing
Imports System.Runtime.Remoting
Imports Garvefen.FlowSheet

Namespace NNM
Public Class CtlStrategyGridViewMultiSelect
    Inherits CtlStrategyGridView
    Sub New(ByVal FieldName As String, ByVal Ctl As ISOGrid, ByVal CodeIDColumnName As String, ByVal CodesDef As IGridViewDataSrc, ByVal RealTimeSort As Boolean)
        MyBase.New(FieldName, Ctl)
        _codeIDColumnName = CodeIDColumnName
        _codesDef = CodesDef
        _realTimeSort = RealTimeSort
        AddHandler Ctl.AfterColUpdate, AddressOf UpdateData
    End Sub
    ''' <summary>
    ''' Name of the entity-table column that holds the code ID, used both to find stored rows and to
    ''' fill new ones.
    ''' </summary>
    Private _codeIDColumnName As String
    Public Property CodeIDColumnName() As String
        Get
            Return _codeIDColumnName
        End Get
        Set(ByVal Value As String)
            _codeIDColumnName = Value
        End Set
    End Property
    Private _codesDef As IGridViewDataSrc
    Public Property CodesDef() As IGridViewDataSrc
        Get
            Return _codesDef
        End Get
        Set(ByVal Value As IGridViewDataSrc)
            _codesDef = Value
        End Set
    End Property

    ''' <summary>
    ''' When True the grid binds to the live sorted view, so a row moves as soon as its checkbox
    ''' changes; when False the order is fixed when the screen value is set.
    ''' </summary>
    Private _realTimeSort As Boolean = False

    ''' <summary>
    ''' Leaves edit mode and ends the edit on the current bound row, so the new Active value is in
    ''' the table before anything reads it.
    ''' </summary>
    Protected Sub UpdateData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Ctl.EditActive = False
        DirectCast(Ctl.DataSource, DataView).Item(Ctl.Row).EndEdit()
        Ctl.UpdateData()
        Application.DoEvents()
    End Sub
    Protected Function CreateDataTable() As DataTable
        Dim rslt As New DataTable
        rslt.Columns.Add(New DataColumn("ID", GetType(String)))
        rslt.Columns.Add(New DataColumn("Active", GetType(Boolean)))
        rslt.Columns.Add(New DataColumn("Description", GetType(String)))
        Return rslt
    End Function
    Public Overrides Sub SetScreenValue()
        Dim CodesTab As DataTable = CreateDataTable()
        Dim SourceTab As DataTable = _codesDef.GetDataTable
        Dim SelectedTab As DataTable = DirectCast(Entity.Field(FieldName), DataTable)
        For Each nr As DataRow In SourceTab.Rows
            ' Only the first matching stored row counts, so duplicate code IDs in the entity table
            ' still give one grid row.
            Dim selectedRows = SelectedTab.Select(_codeIDColumnName + "=" + GenericADO.SQLStr(nr("CodeID")))
            If selectedRows.Count > 0 Then
                Dim SelectedRow = selectedRows(0)
                Dim nrC As DataRow = CodesTab.NewRow
                nrC("ID") = nr("CodeID")
                nrC("Description") = nr("Description")
                nrC("Active") = True
                CodesTab.Rows.Add(nrC)
            Else
                ' An unstored code is offered only while active, but an inactive code that is
                ' already stored still shows checked through the branch above.
                If GenericADO.DbBool(nr("Active")) Then
                    Dim nrC As DataRow = CodesTab.NewRow
                    nrC("ID") = nr("CodeID")
                    nrC("Description") = nr("Description")
                    nrC("Active") = False
                    CodesTab.Rows.Add(nrC)
                End If
            End If
        Next
        ' Marks every row Unchanged so the grid starts with no pending edits.
        CodesTab.AcceptChanges()
        Dim Dv = CodesTab.DefaultView
        ' Example: (Apnea, True), (Bleeding, False) and (Cough, True) show as Apnea, Cough,
        ' Bleeding.
        Dv.Sort = "Active DESC, Description ASC"
        If _realTimeSort Then
            Ctl.SetDataBinding(Dv, "", True)
        Else
            ' ToTable copies the rows in sorted order into a new table whose view is unsorted, so
            ' rows stay put while they are edited.
            Dim RealCodesTab = Dv.ToTable
            Ctl.SetDataBinding(RealCodesTab.DefaultView, "", True)
        End If
    End Sub
    Public Overrides Sub GetScreenValue()
        Dim CodesTab As DataTable = DirectCast(Entity.Field(FieldName), DataTable)
        Dim ActualInfo As DataTable = CType(Ctl.DataSource, DataView).Table

        ' Sets DataTable's non-public SuspendEnforceConstraints flag on the entity table, so rows
        ' with only the code ID filled can be added and rows deleted without constraint checks.
        GetType(DataTable).GetProperty("SuspendEnforceConstraints", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(CodesTab, True, Nothing)
        For Each nr As DataRow In ActualInfo.Rows
            Dim IsActive = GenericADO.DbBool(nr("Active"))
            ' Checked with no stored row adds one, and unchecked with a stored row deletes the
            ' first match. Every other case leaves the entity table unchanged.
            Dim DelRow = CodesTab.Select(_codeIDColumnName + "=" + GenericADO.SQLStr(nr("ID")))

            If DelRow.Count > 0 Then
                Dim curRow = DelRow(0)

                If Not IsActive Then
                    curRow.Delete()
                End If
            Else
                If IsActive Then
                    Dim nrC As DataRow = CodesTab.NewRow
                    nrC(_codeIDColumnName) = nr("ID")
                    CodesTab.Rows.Add(nrC)
                End If
            End If
        Next
    End Sub

End Class
End Namespace
