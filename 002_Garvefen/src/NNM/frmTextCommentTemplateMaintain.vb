' Dialog for viewing or editing one text comment template, bound to the model passed to the
' constructor. The constructor links the Description and TextBlock fields to the two text boxes
' through a control manager. The caller sets CanEditTemplate before the form loads to choose
' between edit and read-only mode. Save copies the screen values into the model, validates them,
' commits and closes with OK, while a validation error keeps the form open and focuses the failing
' field. Cancel discards the model's pending state and closes with Cancel.
Namespace NNM
Public Class frmTextCommentTemplateMaintain

    ''' <summary>
    ''' This is read only in the Load handler, so it must be set before the form is shown.
    ''' </summary>
    Friend Property CanEditTemplate As Boolean

#Region "Control Manager"
    Private Property ctlManager As NNMCtlManager

#End Region
#Region "  Form (window) level variables  "
    Private Property mdlToEdit As mdlTextCommentTemplates

#End Region
#Region "  Constructor  "
    Public Sub New(ByVal mdlToEdit As mdlTextCommentTemplates)

        InitializeComponent()
        ctlManager = New NNMCtlManager(Me)

        Me.mdlToEdit = mdlToEdit

        With ctlManager
            .AddCtlStrategy(New CtlStrategyTextBox("Description", txtTemplateName))
            .AddCtlStrategy(New CtlStrategyTextBox("TextBlock", txtTemplateText))

            .AddCtlInFocusOnNew(txtTemplateName)
            ' A new template opens with the name box focused, and an existing template opens with
            ' the text box focused.
            .AddCtlInFocusOnEdit(txtTemplateText)

            ctlManager.Entity = Me.mdlToEdit
        End With
    End Sub

#End Region
#Region "  Form (window) level functions  "

#End Region
#Region "  Form (window) level event handlers  "
    Private Sub frmTextCommentTemplateMaintain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' A global template is titled for ALL USERS, and any other template shows the current
        ' user's staff ID.
        Me.Text = "Maintain Text Comment Template for " & IfStr(mdlToEdit.IsGlobalTemplate, "ALL USERS", NNMGlobals.CurrentUser.MedicalStaffID)
        If Not Me.CanEditTemplate Then 'View only, Disable widgets
            cmdSave.Enabled = False
            txtTemplateName.ReadOnly = True
            txtTemplateText.ReadOnly = True
        Else
            cmdSave.Enabled = True
            txtTemplateName.ReadOnly = False
            txtTemplateText.ReadOnly = False
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
        ctlManager.GetScreenValues()
        If mdlToEdit.ValidateEntryForCommit Then
            If mdlToEdit.Commit Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                ' A failed commit shows the error and then closes the form anyway, without setting
                ' DialogResult to OK.
                MsgBox(mdlToEdit.Err.Description & vbCrLf & vbCrLf & _
                                    "When you press OK you will exit from the screen.", _
                       MsgBoxStyle.Exclamation, _
                       mdlToEdit.Err.Title)
                Me.Close()
            End If

        Else  'There was a validation error
            If mdlToEdit.HasError Then
                ctlManager.FocusCtl(mdlToEdit.Err.FieldName)
                MsgBox(mdlToEdit.Err.Description, MsgBoxStyle.Exclamation, mdlToEdit.Err.Title)
            End If
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' A template that was never committed is deleted outright. An existing template only has
        ' its edits rolled back.
        If mdlToEdit.IsNewAndUncommited Then
            mdlToEdit.Delete()
        Else
            mdlToEdit.RejectChanges()
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Text_Comment_Templates_Setup_Screen.htm")
    End Sub

#End Region


End Class
End Namespace
