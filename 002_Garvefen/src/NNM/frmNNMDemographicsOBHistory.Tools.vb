' Adds helper controls and button handlers to the demographics and OB history form. Each handler
' opens a modal dialog or pop-up menu, reads the result after it closes, and then updates this
' form's controls or the database. Template text is appended to the pregnancy comments, growth
' charts open by chosen type, verification entries are logged and reloaded, and the Ballard tool's
' gestational age can replace the stored one.
Imports System.Data.Sql
Imports System.Data.SqlClient
Namespace NNM
    Partial Public Class frmNNMDemographicsOBHistory
        Inherits frmNNMPtBase

        ''' <summary>
        ''' Text box variant that collapses a one-character selection to a plain caret once the base
        ''' class has processed a key press.
        ''' </summary>
        Public Class ISOTextBoxSSN
            Inherits ISOTextBox
            Protected Overrides Sub ProcessKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
                MyBase.ProcessKeyPress(e)
                If Me.SelectionLength = 1 Then Me.SelectionLength = 0

            End Sub

        End Class

#Region "txtPregnancyComments sub-form code"
        'txtPregnancyComments sub-form code
        Private Sub cmdTextTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTextTemplate.Click
            Dim Result As String = ""
            Dim TmpForm As New frmTextCommentTemplateFind With {.ShowInsertButton = True}
            TmpForm.ShowDialog()
            ' The template text is read before Dispose, while the dialog object is still valid.
            Result = TmpForm.TemplateText
            TmpForm.Dispose()
            ' An empty result inserts nothing. Otherwise the combined length is checked, so 480
            ' existing characters plus a 30-character template gives 510, which is rejected and
            ' leaves the text unchanged.
            If Result = "" Then
            ElseIf Len(txtPregnancyComments.Text & Result) > 500 Then
                MsgBox("Text cannot exceed 500 characters", MsgBoxStyle.OkOnly, "Error Message")
            Else
                txtPregnancyComments.Text = txtPregnancyComments.Text & Result
            End If
        End Sub
#End Region
#Region "GrowthChart"
        Private Sub cmdGrowthChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGrowthChart.Click
            Dim m As New ContextMenu()

            m.MenuItems.Add("Weight", New EventHandler(AddressOf mnuGrowthChart_Click))
            m.MenuItems.Add("Head Circ", New EventHandler(AddressOf mnuGrowthChart_Click))
            m.MenuItems.Add("Length", New EventHandler(AddressOf mnuGrowthChart_Click))
            ' The separator and the Image Ref item are added only when the configured file name is
            ' not blank.
            If Trim(NNMConfig.NNMConfigItem("GrowthChartFileName")) <> "" Then
                m.MenuItems.Add("-")
                m.MenuItems.Add("Image Ref", New EventHandler(AddressOf mnuGrowthChartImage_Click))
            End If

            ' The mouse position is converted to button coordinates, so the menu opens where the
            ' click happened.
            m.Show(cmdGrowthChart, cmdGrowthChart.PointToClient(Control.MousePosition))
        End Sub

        Private Sub mnuGrowthChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim GrowthChartType As GrowthChartEnum
            ' The chart type is chosen by matching the lowercased menu caption, so these cases
            ' must match the captions added in cmdGrowthChart_Click.
            Select Case CType(sender, MenuItem).Text.ToLower
                Case "weight"
                    GrowthChartType = GrowthChartEnum.Weight
                Case "head circ"
                    GrowthChartType = GrowthChartEnum.HeadCirc
                Case "length"
                    GrowthChartType = GrowthChartEnum.Length
            End Select
            Dim tmpForm As New frmGrowthChart(Infant, GrowthChartType)
            tmpForm.ShowDialog()
            tmpForm.Dispose()
        End Sub

        Private Sub mnuGrowthChartImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            NNMMisc.DisplayFileWithIE(Trim(NNMConfig.NNMConfigItem("GrowthChartFileName")))
        End Sub
#End Region
        Private Sub cmdDataVerifications_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDataVerifications.Click
            If MsgBox("Are you sure you want to log this verification entry?  This entry cannot be deleted.", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.Yes Then
                ' The insert has no column list, so the values must stay in the table's column
                ' order: staff ID, server time, org ID, patient ID. The log is then reloaded so
                ' the new entry appears.
                ICLADO.ExecNonQuery("Insert into DemographicDataVerifications Values (" & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & ", " & GenericADO.SQLDateTime(ICLADO.SQLServerDateTime, True) & ", " & GenericADO.SQLStr(currentInfant.OrgID) & ", " & GenericADO.SQLInt(currentInfant.PatientID) & ")", "")
                RefreshDataVerifications()
            End If

        End Sub

        Private Sub frmNNMDemographicsOBHistory_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
            IsClosing = True
        End Sub

        Private Sub cmdBallard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBallard.Click
            Dim f As FrmBallardTool = New FrmBallardTool(Infant, NDDateTime.CurDateTime(ICLADO.GetConnection))
            f.ShowDialog()

            ' An overwrite is offered only when the dialog ended on the most recent Ballard entry.
            ' The comparison is between strings, so differently formatted values count as
            ' different.
            If f.OnMostRecentBallard Then
                If f.TotalGestAge <> txtGA.Text Then
                    If MsgBox("The calculated gestation age of " & f.TotalGestAge & " for the latest Ballard Tool entry does not equal the stored gestational age for this patient. " & vbNewLine & "Do you want to overwrite the stored value with this calculated gestation age?", MsgBoxStyle.YesNo, "Error Message") = MsgBoxResult.Yes Then

                        txtGA.Text = f.TotalGestAge
                    End If
                End If
            End If
        End Sub
    End Class
End Namespace
