' Switches the patient screen between a locked state and a usable state, validates the working
' date, blinks the reminders button and exposes the form to COM callers. Editing the working date
' or time calls DisableEverything, which turns off every ISOButton and menu item, clears the
' patient labels and then turns help, close and refresh back on. EnableEverything reverses the
' blanket pass and then applies the configuration-based button and menu setup. Both walk the
' control tree and the menu tree through the two recursive helpers, and they touch the notes grid
' only once FormLoadComplete is set.
Imports C1.Win.C1TouchToolKit
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel
Imports C1.Win.C1Input
Imports C1.Win.C1Command
Imports System.Drawing.Printing


Namespace NNM

Partial Public Class FrmPatientCentral
    Inherits Garvefen.NNM.frmNNMPtBase

    Public WithEvents CmdHelp As ISOButton
    Public WithEvents CmdClose As ISOButton
    Public WithEvents dtDate As ISODateEdit
    Public WithEvents cmdRefresh As Garvefen.ISOButton

#Region "Disable / Enable screen logic"

    ''' <summary>
    ''' SetupButtonsAndMenusBasedOnConfiguration runs after the blanket enable, so whatever state it
    ''' sets is not overwritten by that pass.
    ''' </summary>
    Private Sub EnableEverything()
        ' Enable entire screen
        For Each ctl As Control In Me.Controls
            RecursivelyDisableEnableButtons(ctl, True)
        Next
        For Each item As ToolStripMenuItem In mnuMainMenu.Items
            RecursivelyDisableEnableMenus(item, True)
        Next

        If FormLoadComplete Then
            gdPatientNotes.Grid.Enabled = True
        End If

        SetupButtonsAndMenusBasedOnConfiguration()
    End Sub

    ''' <summary>
    ''' Depth-first: children are set before the item itself, and separators are skipped.
    ''' </summary>
    Private Sub RecursivelyDisableEnableMenus(item As ToolStripMenuItem, Enabled As Boolean)
        If (item.HasDropDownItems) Then
            For Each subItem In item.DropDownItems
                If Not(TypeOf(subItem) Is ToolStripSeparator) Then
                    RecursivelyDisableEnableMenus(subItem, Enabled)
                End If
            Next
        End If
        item.Enabled = Enabled
    End Sub

    ''' <summary>
    ''' Only ISOButton controls change state; containers and other controls are walked but keep
    ''' their own Enabled value, so they stay usable and their buttons can still be reached.
    ''' </summary>
    Private Sub RecursivelyDisableEnableButtons(item As Control, enabled As Boolean)
        For Each ctl As Control In item.Controls
            RecursivelyDisableEnableButtons(ctl, enabled)
        Next
        If TypeOf (item) Is ISOButton Then item.Enabled = enabled
    End Sub


    Private Sub DisableEverything()
        ' Disable entire screen
        For Each ctl As Control In Me.Controls
            RecursivelyDisableEnableButtons(ctl, False)
        Next
        For Each item As ToolStripMenuItem In mnuMainMenu.Items
            RecursivelyDisableEnableMenus(item, False)
        Next

        ' The caption is set only after load, because Infant and the grid are used only then.
        ClearAllPatientInfoLabels()

        If FormLoadComplete Then
            gdPatientNotes.Grid.Enabled = False
            gdPatientNotes.Grid.Caption = "Notes for " & Infant.FullName
        End If

        ' Enable the help menus
        CmdHelp.Enabled = True
        mnuHelp.Enabled = True
        RecursivelyDisableEnableMenus(mnuHelp, True)

        ' Enable the close and refresh buttons on this screen
        CmdClose.Enabled = True
        cmdRefresh.Enabled = True
    End Sub
#End Region
#Region "Blinking buttons"

    ''' <summary>
    ''' Alternates between the two colours on each tick; a colour that is neither one becomes the
    ''' alert colour first.
    ''' </summary>
    Private Sub BlinkTimer_Tick(sender As System.Object, e As System.EventArgs)
        If cmdReminders.BackColor = RemindersButtonAlertColor Then
            cmdReminders.BackColor = RemindersButtonStandardColor
        Else
            cmdReminders.BackColor = RemindersButtonAlertColor
        End If
    End Sub

#End Region

    Private Sub dtDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles dtDate.Validating
        ' Cancelling keeps focus in the field until a valid date is entered.
        If Not IsDate(dtDate.Value) Then
            e.Cancel = True
            Exit Sub
        End If
        Dim maxDateAllowed As Integer

        maxDateAllowed = GenericADO.DbInt(NNMConfig.NNMConfigItem("NoteDateRangeDays"))

        ' The limit counts from midnight of the server's date. With NoteDateRangeDays 3 and a
        ' server date of 10 March, anything after 13 March 00:00 is refused. Past dates have no
        ' lower bound here.
        Dim baseDate As DateTime = ICLADO.SQLServerDateTime.Date

        If dtDate.ValueAsDateTime > baseDate.AddDays(maxDateAllowed) Then
            MsgBox("You cannot set the working date past " & baseDate.AddDays(maxDateAllowed) & ".", MsgBoxStyle.OkOnly, "Working Date Outside Allowable Range")
            e.Cancel = True
            Exit Sub
        End If
    End Sub


    Private Sub dtDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtDate.TextChanged
        'Need to make it visible se we can press it
        cmdRefresh.Visible = True
        ' Any edit locks the screen, leaving only help, close and refresh usable.
        DisableEverything()
    End Sub

    Private Sub tmTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmTime.TextChanged
        'Need to make it visible se we can press it
        cmdRefresh.Visible = True
        DisableEverything()
    End Sub
End Class

' These two subroutines are just here as wrappers, allowing us to call the real ShowDialog function from VBA,
' with a return type we recognise.
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class wrapFrmPatientCentralScreen
    ''' <summary>
    ''' The False argument opens the normal view, and ShowFrmReadmit passes True instead. Errors are
    ''' shown here rather than passed back to the COM caller.
    ''' </summary>
    Public Sub ShowFrm(workingDateTime As DateTime)
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New Garvefen.NNM.FrmPatientCentral(FormWrapperOnly.modFormWrapper.GetInfant, workingDateTime, False))
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub
    Public Sub ShowFrmReadmit(workingDateTime As DateTime)
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New Garvefen.NNM.FrmPatientCentral(FormWrapperOnly.modFormWrapper.GetInfant, workingDateTime, True))
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub
End Class

End Namespace
