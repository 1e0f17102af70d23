Namespace NNM.EventFlowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEventFlowsheetPicker
    Inherits frmNNMPtBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdSave = New ISOButton()
        Me.CmdCancel = New ISOButton()
        Me.cmbEventType = New ISOComboBox()
        Me.tmStartTime = New ISOTimeEdit()
        Me.dtStartDate = New ISODateEdit()
        Me.Label2 = New ISOLabel()
        Me.Label3 = New ISOLabel()
        Me.IsoLabel1 = New ISOLabel()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEventType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSave.Location = New System.Drawing.Point(91, 96)
        Me.cmdSave.Name = "cmdNew"
        Me.cmdSave.Size = New System.Drawing.Size(124, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save and Proceed"
        Me.cmdSave.UseVisualStyleBackColor = True
        Me.cmdSave.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSave.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdCancel
        '
        Me.CmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CmdCancel.Location = New System.Drawing.Point(221, 96)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(113, 23)
        Me.CmdCancel.TabIndex = 2
        Me.CmdCancel.Text = "Cancel and Close"
        Me.CmdCancel.UseVisualStyleBackColor = True
        Me.CmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbEventType
        '
        Me.cmbEventType.AllowSpinLoop = False
        Me.cmbEventType.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbEventType.BackColor = System.Drawing.Color.White
        Me.cmbEventType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbEventType.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbEventType.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbEventType.GapHeight = 0
        Me.cmbEventType.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbEventType.ItemsDisplayMember = ""
        Me.cmbEventType.ItemsValueMember = ""
        Me.cmbEventType.Location = New System.Drawing.Point(150, 65)
        Me.cmbEventType.Name = "cmbType"
        Me.cmbEventType.Size = New System.Drawing.Size(263, 18)
        Me.cmbEventType.TabIndex = 0
        Me.cmbEventType.Tag = Nothing
        Me.cmbEventType.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tmStartTime
        '
        Me.tmStartTime.AllowSpinLoop = False
        Me.tmStartTime.BackColor = System.Drawing.Color.Cyan
        Me.tmStartTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmStartTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmStartTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmStartTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmStartTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmStartTime.CustomFormat = "HH:mm"
        Me.tmStartTime.DateTimeInput = False
        Me.tmStartTime.DisplayFormat.EmptyAsNull = False
        Me.tmStartTime.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.tmStartTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.DisplayFormat.NullText = "__:__"
        Me.tmStartTime.EditFormat.EmptyAsNull = False
        Me.tmStartTime.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.tmStartTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.EditFormat.NullText = "__:__"
        Me.tmStartTime.EditMask = "Z0:M0"
        Me.tmStartTime.EmptyAsNull = True
        Me.tmStartTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmStartTime.ErrorInfo.ShowErrorMessage = False
        Me.tmStartTime.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.tmStartTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmStartTime.Location = New System.Drawing.Point(150, 41)
        Me.tmStartTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmStartTime.Name = "tmStartTime"
        Me.tmStartTime.NullText = "__:__"
        Me.tmStartTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmStartTime.Size = New System.Drawing.Size(56, 18)
        Me.tmStartTime.TabIndex = 89
        Me.tmStartTime.Tag = Nothing
        Me.tmStartTime.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.tmStartTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtStartDate
        '
        Me.dtStartDate.AllowSpinLoop = False
        Me.dtStartDate.BackColor = System.Drawing.Color.Cyan
        Me.dtStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtStartDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtStartDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtStartDate.Calendar.ShowClearButton = False
        Me.dtStartDate.Calendar.ShowTodayButton = False
        Me.dtStartDate.Calendar.ShowTodayCircle = False
        Me.dtStartDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtStartDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtStartDate.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.DateTimeInput = False
        Me.dtStartDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtStartDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartDate.DisplayFormat.NullText = "__/__/__"
        Me.dtStartDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.EditFormat.EmptyAsNull = False
        Me.dtStartDate.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtStartDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartDate.EditFormat.NullText = "__/__/__"
        Me.dtStartDate.EditMask = "m#/d#/##"
        Me.dtStartDate.EmptyAsNull = True
        Me.dtStartDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtStartDate.ErrorInfo.ShowErrorMessage = False
        Me.dtStartDate.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtStartDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtStartDate.Location = New System.Drawing.Point(150, 17)
        Me.dtStartDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtStartDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtStartDate.Name = "dtDate"
        Me.dtStartDate.NullText = "__/__/__"
        Me.dtStartDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtStartDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtStartDate.Size = New System.Drawing.Size(92, 18)
        Me.dtStartDate.TabIndex = 88
        Me.dtStartDate.Tag = Nothing
        Me.dtStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(80, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 91
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Start Time:"
        Me.Label2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(80, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 90
        Me.Label3.Tag = Nothing
        Me.Label3.Value = "Start Date:"
        Me.Label3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(12, 68)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(137, 13)
        Me.IsoLabel1.TabIndex = 92
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "Event Flowsheet Type:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmEventFlowsheetPicker
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(425, 131)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.tmStartTime)
        Me.Controls.Add(Me.dtStartDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbEventType)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Name = "frmEventFlowsheetPicker"
        Me.Text = "Event Flowsheet"
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEventType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdSave As ISOButton
    Friend WithEvents CmdCancel As ISOButton
    Friend WithEvents cmbEventType As ISOComboBox
    Public WithEvents tmStartTime As ISOTimeEdit
    Public WithEvents dtStartDate As ISODateEdit
    Public WithEvents Label2 As ISOLabel
    Public WithEvents Label3 As ISOLabel
    Public WithEvents IsoLabel1 As ISOLabel

End Class
End Namespace
