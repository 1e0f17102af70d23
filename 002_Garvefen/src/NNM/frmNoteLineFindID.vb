' Lets the user search note line codes and pick one. Generate joins the filters from the four
' Build functions into a WHERE clause, loads the matches into a DataView and binds the grid to it.
' Select or a double-click stores the chosen row's NoteLineCodeID in SelectedID and sets
' DialogResult to OK. Header clicks re-sort that same view, and Add opens the code editor and then
' shows the row it last changed.
Option Strict On
Option Explicit On
Imports C1.Win.C1TrueDBGrid
Namespace NNM
Public Class frmNoteLineFindID
	Inherits frmNNMCfgBase

	Property SelectedID As String
	''' <summary>
	''' The grid's current rows, which SelectRow and HeadClick index into; it stays Nothing until a
	''' search or Add has run.
	''' </summary>
	Dim _dvNoteLineCodes As DataView = Nothing

	Public Sub New()
		MyBase.New("frmNoteLineCodes")

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

	End Sub

	Private Sub frmNoteLineFindID_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
		' Users below full access can search and select but cannot add codes.
		If Me.SecurityLevel < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
			Me.cmdAdd.Enabled = False
		End If
	End Sub

	Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	Private Sub cmdGenerate_Click(sender As System.Object, e As System.EventArgs) Handles cmdGenerate.Click
		Dim SQL As String = ""

		' Each builder returns an empty string when its filter is unused; the fragments are
		' combined through CCM with AND, then attached to the select with where.
		SQL = CCM(SQL, Me.BuildDescriptionSQL(), " AND ")
		SQL = CCM(SQL, Me.BuildClinicalSQL(), " AND ")
		SQL = CCM(SQL, Me.BuildUsesSQL(), " AND ")
		SQL = CCM(SQL, Me.BuildContainsSQL(), " AND ")
		Dim sSql As String = CCM("select notelineCodeID, NoteLineDescription from notelinecodes", SQL, " where ")


		sSql = sSql & " order by NoteLineDescription"
		Dim dt As DataTable = Nothing
		ICLADO.CreateAndFillDt(sSql, dt, Nothing)
		Me._dvNoteLineCodes = New DataView(dt)
		Me.grdNoteLines.SetDataBinding(Me._dvNoteLineCodes, "", True)
	End Sub

	Private Function BuildDescriptionSQL() As String
		Dim result As String = ""

		If Not String.IsNullOrWhiteSpace(Me.txtNameFrom.Text) Then
			' Either bound may be left blank; both comparisons are inclusive and compare the
			' description text.
			result = "notelinecodes.notelinedescription >= " & Garvefen.GenericADO.SQLStr(Me.txtNameFrom.Text)
		End If

		If Not String.IsNullOrWhiteSpace(Me.txtNameTo.Text) Then
			result = CCM(result, "notelinecodes.notelinedescription <= " & Garvefen.GenericADO.SQLStr(Me.txtNameTo.Text), " and ")
		End If

		Return result
	End Function
	''' <summary>
	''' All adds no condition; otherwise rows are kept where the clinical-data flag is nonzero or
	''' zero.
	''' </summary>
	Private Function BuildClinicalSQL() As String
		Dim result As String

		If Me.radAll.Checked Then
			result = ""
		ElseIf Me.radClinicalRetrieved.Checked Then
			result = " notelinecodes.clinicaldataretrieved <> 0 "
		Else
			result = " notelinecodes.clinicaldataretrieved = 0  "

		End If

		Return result
	End Function
	Private Function BuildUsesSQL() As String
		Dim result As String = ""

		' Each checked checkbox's Tag is used as a column name, so two checked boxes tagged A and
		' B require both "A <> 0" and "B <> 0".
		For Each ctl As Windows.Forms.Control In Me.gbClinicalCategories.Controls
			If TypeOf (ctl) Is ISOCheckbox Then
				Dim check As ISOCheckbox = CType(ctl, ISOCheckbox)
				If CType(check, Windows.Forms.CheckBox).Checked Then
					result = CCM(result, CStr(check.Tag) & " <> 0", " and ")
				End If
			End If
		Next

		Return result
	End Function
	Private Function BuildContainsSQL() As String
		Dim result As String

		' Text starting with "*" turns this filter off; single quotes are doubled, so O'Brien
		' becomes '%O''Brien%'.
		If Not String.IsNullOrWhiteSpace(Me.txtContains.Text) AndAlso Me.txtContains.Text.Substring(0, 1) <> "*" Then
			result = " notelinedescription Like '%" & Replace(Me.txtContains.Text, "'", "''") & "%'"
		Else
			result = ""
		End If

		Return result
	End Function

	Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click
		Me.grdNoteLines.PrintGrid("Outline Topics", CrystalReportAuditTypeEnum.NoAuditing, Nothing)
	End Sub

	Private Sub cmdHelp_Click(sender As System.Object, e As System.EventArgs) Handles cmdHelp.Click
		NNMMisc.ShowNNMHelp(Me, "Find_Screens.htm")
	End Sub

	Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
		Dim frm As frmNoteLineCodes = New frmNoteLineCodes(Nothing)
		frm.ShowDialog()

		Dim dt As DataTable = Nothing
		' Only the row whose ID the editor last changed is loaded, and the view is replaced so
		' selection matches the new result.
		ICLADO.CreateAndFillDt("select * from notelinecodes where notelineCodeid = " & Garvefen.GenericADO.SQLStr(frm.LastIDChanged), dt, Nothing)
		Me._dvNoteLineCodes = New DataView(dt)
		Me.grdNoteLines.SetDataBinding(dt, "", True)
	End Sub

	Private Sub cmdSelect_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelect.Click
		Me.SelectRow()
	End Sub

	Private Sub grdNoteLines_DoubleClick(sender As System.Object, e As System.EventArgs) Handles grdNoteLines.DoubleClick
		Me.SelectRow()
	End Sub

	Public Sub SelectRow()
		' Row is an index into the view, so an empty search or a row past its end shows the
		' message and leaves SelectedID unchanged.
		If Me._dvNoteLineCodes Is Nothing OrElse Me.grdNoteLines.Row < 0 OrElse Me.grdNoteLines.Row >= Me._dvNoteLineCodes.Count Then
			Garvefen.modMsgBox.MsgBox("No note line was selected." & vbNewLine & "Click on the blue square to the left " & vbNewLine & "of the note line you wish to select.", MsgBoxStyle.OkOnly, "Information Message")
			Return
		End If

		Me.SelectedID = Garvefen.GenericADO.DbStr(Me._dvNoteLineCodes(Me.grdNoteLines.Row)("NoteLineCodeID"))
		Me.DialogResult = DialogResult.OK
	End Sub

	Private Sub txt_GotFocus(sender As Object, e As EventArgs) Handles txtNameTo.GotFocus, txtNameFrom.GotFocus, txtContains.GotFocus, txtContains.Click
		Dim tb As ISOTextBox = CType(sender, ISOTextBox)
		' Selects the whole text on focus or click so that typing replaces the previous value.
		tb.Select(0, tb.Text.Length)
	End Sub
	Private Sub grdNoteLines_HeadClick(sender As System.Object, e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles grdNoteLines.HeadClick
		Dim sDirection As String = " ASC"

		' Flips the clicked column between ascending and descending, clears the other columns'
		' indicators, and sorts the DataView itself so that grid rows and SelectRow's index stay
		' in step.
		If e.Column.DataColumn.SortDirection = C1.Win.C1TrueDBGrid.SortDirEnum.Ascending Then
			e.Column.DataColumn.SortDirection = C1.Win.C1TrueDBGrid.SortDirEnum.Descending
			sDirection = " DESC"
		Else
			e.Column.DataColumn.SortDirection = C1.Win.C1TrueDBGrid.SortDirEnum.Ascending
		End If

		For Each column As C1DataColumn In Me.grdNoteLines.Columns
			If column IsNot e.Column.DataColumn Then
				column.SortDirection = SortDirEnum.None
			End If
		Next

		_dvNoteLineCodes.Sort = e.Column.DataColumn.DataField & sDirection
	End Sub


End Class
End Namespace
