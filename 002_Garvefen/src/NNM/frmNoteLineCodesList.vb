' Lists the NoteLineCodes table in a grid, sorted by sort sequence and then by description, and
' opens edit, add, find, help and print actions from it. The edit, add and find dialogs are shown
' modally. When each one closes, RefreshGrid reloads the table, and JumpToID moves the grid to the
' ID that the dialog reports. Users below full access have the edit and add buttons disabled.
Namespace NNM
Public Class frmNoteLineCodesList
    Inherits frmNNMCfgBase
#Region "Local Data"
    ''' <summary>
    ''' Filled by RefreshGrid. The grid's row numbers are used directly as indexes into this table.
    ''' </summary>
    Private _dtNoteLineCodes As DataTable = Nothing
#End Region
    Public Sub New()
        MyBase.New("frmNoteLineCodes")
        InitializeComponent()
    End Sub
    Private Sub frmNoteLineCodesList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SecurityLevel < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            cmdEdit.Enabled = False
            cmdAdd.Enabled = False
        End If
        RefreshGrid()
    End Sub
    Private Sub RefreshGrid()
        Const SORT_ORDER As String = " order by sortseq, NoteLineDescription"
        CreateAndFillDt("Select * from NoteLineCodes" + SORT_ORDER, _dtNoteLineCodes, Nothing)
        grdNoteLineCodes.SetDataBinding(_dtNoteLineCodes, "", True)
    End Sub
#Region " Control Event Handlers "
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Also runs on a grid double-click. The bounds check catches both no selection and a row index
    ''' past the end of the table.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click, grdNoteLineCodes.DoubleClick
        'Edit 
        If grdNoteLineCodes.Row < 0 _
       OrElse grdNoteLineCodes.Row >= _dtNoteLineCodes.Rows.Count Then
            MsgBox("Select an Outline Topic.", MsgBoxStyle.OkOnly, "Status Message")
            Exit Sub
        End If
        Dim dr As DataRow = _dtNoteLineCodes.Rows(grdNoteLineCodes.Row)
        Dim NoteLineID As String = DbStr(dr("NoteLineCodeID"))
        Dim frm As New frmNoteLineCodes(NoteLineID)
        frm.ShowDialog()
        ' The grid is reloaded after the dialog closes so that saved changes appear, and then the
        ' changed row is selected again.
        RefreshGrid()
        JumpToID(frm.LastIDChanged)
    End Sub
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' Add new 
        Dim frm As New frmNoteLineCodes(Nothing)
        frm.ShowDialog()
        RefreshGrid()
        JumpToID(frm.LastIDChanged)
    End Sub
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ' Find 
        Dim frm As New frmNoteLineFindID()
        frm.ShowDialog()
        RefreshGrid()
        JumpToID(frm.SelectedID)
    End Sub
    Private Sub JumpToID(ByVal SelectedID As String)
        Dim dv As New DataView(_dtNoteLineCodes)
        ' SQLStr quotes the ID for the filter. When no row matches, the current selection is left
        ' unchanged.
        dv.RowFilter = "NoteLineCodeID = " & SQLStr(SelectedID)
        If dv.Count > 0 Then
            ' Depends on the grid rows being in the same order as the table rows they are bound
            ' to.
            grdNoteLineCodes.Row = _dtNoteLineCodes.Rows.IndexOf(dv(0).Row)
        End If
    End Sub
    Private Sub cmdViewHelpText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewHelpText.Click
        If grdNoteLineCodes.Row < 0 _
        OrElse grdNoteLineCodes.Row >= _dtNoteLineCodes.Rows.Count Then
            Exit Sub
        End If
        Dim dr As DataRow = _dtNoteLineCodes.Rows(grdNoteLineCodes.Row)
        Dim f As New frmNoteHelp()
        f.HelpText = DbStr(dr("NoteLineDescription"))
        ' For example, description "X" with blank help text shows "X No clinical data...", while
        ' non-blank help text "Y" shows "X  -  Y".
        If String.IsNullOrWhiteSpace(DbStr(dr.Item("HelpDescription"))) Then
            f.HelpText = f.HelpText & " No clinical data is retrieved for this note line."
        Else
            f.HelpText = f.HelpText & "  -  " & DbStr(dr.Item("HelpDescription"))
        End If
        f.ShowDialog()
    End Sub
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        grdNoteLineCodes.PrintGrid("Outline Topics", CrystalReportAuditTypeEnum.NoAuditing, Nothing)
    End Sub
#End Region
End Class
End Namespace
