Namespace NNM

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNNMStandardExam
    Inherits frmNNMPtBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdNew = New Garvefen.ISOButton()
        Me.cmdEdit = New Garvefen.ISOButton()
        Me.cmdDelete = New Garvefen.ISOButton()
        Me.cmdSave = New Garvefen.ISOButton()
        Me.cmdSaveAndClose = New Garvefen.ISOButton()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdPrevious = New Garvefen.ISOButton()
        Me.cmdNext = New Garvefen.ISOButton()
        Me.cmdDiag = New Garvefen.ISOButton()
        Me.cmdReminders = New Garvefen.ISOButton()
        Me.lblHeader = New Garvefen.ISOLabel()
        Me.Label3 = New Garvefen.ISOLabel()
        Me.Label2 = New Garvefen.ISOLabel()
        Me.lblUpdatedByLbl = New Garvefen.ISOLabel()
        Me.lblUpdatedBy = New Garvefen.ISOLabel()
        Me.lblUpdatedOnLbl = New Garvefen.ISOLabel()
        Me.lblUpdatedOn = New Garvefen.ISOLabel()
        Me.dtDate = New Garvefen.NNM.ISODateEdit()
        Me.tmStartTime = New Garvefen.NNM.ISOTimeEdit()
        Me.SuspendLayout()
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(20, 340)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(70, 25)
        Me.cmdNew.Text = "New"
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(96, 340)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(70, 25)
        Me.cmdEdit.Text = "Edit"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(172, 340)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(70, 25)
        Me.cmdDelete.Text = "Delete"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(248, 340)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(70, 25)
        Me.cmdSave.Text = "Save"
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(324, 340)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(70, 25)
        Me.cmdSaveAndClose.Text = "Save && Close"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(420, 340)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 25)
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(496, 340)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 25)
        Me.cmdClose.Text = "Close"
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(600, 340)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(70, 25)
        Me.cmdHelp.Text = "Help"
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(520, 67)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(70, 25)
        Me.cmdPrevious.Text = "Previous"
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(520, 97)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(70, 25)
        Me.cmdNext.Text = "Next"
        '
        'cmdDiag
        '
        Me.cmdDiag.Location = New System.Drawing.Point(170, 67)
        Me.cmdDiag.Name = "cmdDiag"
        Me.cmdDiag.Size = New System.Drawing.Size(80, 25)
        Me.cmdDiag.Text = "Diagnoses"
        '
        'cmdReminders
        '
        Me.cmdReminders.Location = New System.Drawing.Point(100, 12)
        Me.cmdReminders.Name = "cmdReminders"
        Me.cmdReminders.Size = New System.Drawing.Size(80, 25)
        Me.cmdReminders.Text = "Reminders"
        '
        'lblHeader
        '
        Me.lblHeader.Location = New System.Drawing.Point(68, 3)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(648, 17)
        Me.lblHeader.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(340, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 17)
        Me.Label3.Text = "Date"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(340, 101)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 17)
        Me.Label2.Text = "Time"
        '
        'lblUpdatedByLbl
        '
        Me.lblUpdatedByLbl.Location = New System.Drawing.Point(250, 308)
        Me.lblUpdatedByLbl.Name = "lblUpdatedByLbl"
        Me.lblUpdatedByLbl.Size = New System.Drawing.Size(95, 17)
        Me.lblUpdatedByLbl.Text = "Updated By:"
        '
        'lblUpdatedBy
        '
        Me.lblUpdatedBy.Location = New System.Drawing.Point(350, 308)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(80, 17)
        Me.lblUpdatedBy.Text = ""
        '
        'lblUpdatedOnLbl
        '
        Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(435, 308)
        Me.lblUpdatedOnLbl.Name = "lblUpdatedOnLbl"
        Me.lblUpdatedOnLbl.Size = New System.Drawing.Size(20, 17)
        Me.lblUpdatedOnLbl.Text = "On:"
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.Location = New System.Drawing.Point(457, 308)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(120, 17)
        Me.lblUpdatedOn.Text = ""
        '
        'dtDate
        '
        Me.dtDate.Location = New System.Drawing.Point(383, 68)
        Me.dtDate.Name = "dtDate"
        Me.dtDate.Size = New System.Drawing.Size(100, 20)
        '
        'tmStartTime
        '
        Me.tmStartTime.CustomFormat = "HH:mm"
        Me.tmStartTime.DateTimeInput = False
        Me.tmStartTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.DisplayFormat.NullText = "__:__"
        Me.tmStartTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.EditFormat.NullText = "__:__"
        Me.tmStartTime.EditMask = "Z0:M0"
        Me.tmStartTime.EmptyAsNull = True
        Me.tmStartTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.Location = New System.Drawing.Point(383, 98)
        Me.tmStartTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmStartTime.Name = "tmStartTime"
        Me.tmStartTime.NullText = "__:__"
        Me.tmStartTime.Size = New System.Drawing.Size(100, 20)
        '
        'frmNNMStandardExam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(819, 404)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdDiag)
        Me.Controls.Add(Me.cmdReminders)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblUpdatedByLbl)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.lblUpdatedOnLbl)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.dtDate)
        Me.Controls.Add(Me.tmStartTime)
        Me.Name = "frmNNMStandardExam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdNew As Garvefen.ISOButton
    Friend WithEvents cmdEdit As Garvefen.ISOButton
    Friend WithEvents cmdDelete As Garvefen.ISOButton
    Friend WithEvents cmdSave As Garvefen.ISOButton
    Friend WithEvents cmdSaveAndClose As Garvefen.ISOButton
    Friend WithEvents cmdCancel As Garvefen.ISOButton
    Friend WithEvents cmdClose As Garvefen.ISOButton
    Friend WithEvents cmdHelp As Garvefen.ISOButton
    Friend WithEvents cmdPrevious As Garvefen.ISOButton
    Friend WithEvents cmdNext As Garvefen.ISOButton
    Friend WithEvents cmdDiag As Garvefen.ISOButton
    Friend WithEvents cmdReminders As Garvefen.ISOButton
    Friend WithEvents lblHeader As Garvefen.ISOLabel
    Friend WithEvents Label3 As Garvefen.ISOLabel
    Friend WithEvents Label2 As Garvefen.ISOLabel
    Friend WithEvents lblUpdatedByLbl As Garvefen.ISOLabel
    Friend WithEvents lblUpdatedBy As Garvefen.ISOLabel
    Friend WithEvents lblUpdatedOnLbl As Garvefen.ISOLabel
    Friend WithEvents lblUpdatedOn As Garvefen.ISOLabel
    Friend WithEvents dtDate As Garvefen.NNM.ISODateEdit
    Friend WithEvents tmStartTime As Garvefen.NNM.ISOTimeEdit

End Class

End Namespace
