' Dialog that lists the flowsheet codes for one list code in a checkbox grid, pre-ticks those
' whose IDs appear in the comma-separated SelectedInternalValues, and on OK rebuilds that string
' plus a comma-separated DisplayText of the ticked codes. Callers set FlowsheetListCode,
' SelectedInternalValues, FormCaption, ColumnHeader and DEMode before showing it, since Load reads
' them once. In display mode, grid edits are cancelled and OK is hidden, so the selection cannot
' change.
Imports Garvefen.NNM

Namespace Flowsheet
Public Class FrmFlowsheetMultiSelect
    Public Property FlowsheetListCode As String
    Public Property DEMode As modNNMForms.FormModeEnum = FormModeEnum.NewEntryMode
    Public Property SelectedInternalValues As String
    Public Property DisplayText As String = ""
    Public Property ColumnHeader As String = ""
    ''' <summary>
    ''' Backs the grid through the data binding, so tick changes made in the grid land in these
    ''' rows, which cmdOK_Click reads back.
    ''' </summary>
    Private Property dtBindToGrid As New DataTable

    Public Property FormCaption As String

    Private Sub FrmMultiSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dvSelectionList As Data.DataView = NursingFlowsheetCodes.GetFlowsheetCodes(FlowsheetListCode, True, SelectedInternalValues)
        dvSelectionList.Sort = "SortSequence, Code"

        dtBindToGrid.Columns.Add("Selected", GetType(System.Boolean))
        dtBindToGrid.Columns.Add("CodeID", GetType(System.Int32))
        dtBindToGrid.Columns.Add("Code", GetType(System.String))
        dtBindToGrid.Columns.Add("Description", GetType(System.String))

        ' SelectedInternalValues must be set before load. Removing spaces lets "3, 12" split into
        ' "3" and "12", so they match the trimmed IDs tested below.
        SelectedInternalValues = SelectedInternalValues.Replace(" ", "")
        Dim arrCodes As String() = SelectedInternalValues.Split(CChar(","))

        Dim rowBind As System.Data.DataRow


        For intCounter As Int32 = 0 To dvSelectionList.Count - 1
            rowBind = dtBindToGrid.NewRow()
            ' The match is by string, not by number, so "012" in the input would not tick ID 12.
            If arrCodes.Contains(Garvefen.GenericADO.DbStr(dvSelectionList(intCounter)("NursingFlowsheetCodeID")).Trim) Then
                rowBind("Selected") = True
            Else
                rowBind("Selected") = False
            End If
            rowBind("CodeID") = GenericADO.DbInt(dvSelectionList(intCounter)("NursingFlowsheetCodeID"))
            rowBind("Code") = GenericADO.DbStr(dvSelectionList(intCounter)("Code"))
            rowBind("Description") = GenericADO.DbStr(dvSelectionList(intCounter)("CodeDescription"))
            dtBindToGrid.Rows.Add(rowBind)
        Next

        Dim ds As New DataSet
        dtBindToGrid.TableName = "codes"
        ds.Tables.Add(dtBindToGrid)
        Me.GrdMultiSelect.SetDataBinding(ds, "codes", True)

        Me.Text = FormCaption
        lblHeader.Text = ColumnHeader

        If DEMode = NNM.modNNMForms.FormModeEnum.DisplayMode Then
            cmdOK.Visible = False
            cmdCancel.Text = "Close"
            ' With OK hidden, Cancel moves left by half its width to sit nearer the centre.
            cmdCancel.Left = cmdCancel.Left - (cmdCancel.Width / 2)
        End If

    End Sub
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click

        ' Both outputs are rebuilt from scratch; the stored selection holds IDs, while the display
        ' text holds the Code values of the same ticked rows, in grid order.
        SelectedInternalValues = ""
        DisplayText = ""
        For Each r As DataRow In dtBindToGrid.Rows
            If CBool(r("Selected")) = True Then
                SelectedInternalValues = CCM(SelectedInternalValues, GenericADO.DbStr(r("CodeID")), ",")
                DisplayText = CCM(DisplayText, CStr(r("Code")), ",")
            End If
        Next
        DialogResult = DialogResult.OK
    End Sub

    Private Sub GrdMultiSelect_BeforeColEdit(sender As Object, e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles GrdMultiSelect.BeforeColEdit
        ' Cancelling every column edit keeps the checkboxes read-only in display mode.
        If DEMode = modNNMForms.FormModeEnum.DisplayMode Then e.Cancel = True
    End Sub

    Private Sub GrdMultiSelect_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GrdMultiSelect.KeyPress
        ' Enter confirms through OK when it is shown, otherwise it closes through Cancel.
        If e.KeyChar = vbCr Then
            If cmdOK.Visible Then
                cmdOK.PerformClick()
            Else
                cmdCancel.PerformClick()
            End If
        End If
    End Sub

    Private Sub FrmFlowsheetMultiSelect_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        GrdMultiSelect.Focus()
    End Sub
End Class
End Namespace
