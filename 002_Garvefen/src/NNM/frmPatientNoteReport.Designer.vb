Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPatientNoteReport
    Inherits Garvefen.NNM.frmNNMPtBase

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
        Me.lblTitle = New Garvefen.ISOLabel()
        Me.lblDateTime = New Garvefen.ISOLabel()
        Me.dtStartDate = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.dtEndDate = New Garvefen.NNM.ISODateEdit()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdPrint = New Garvefen.ISOButton()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDateTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(324, 23)
        Me.lblTitle.TabIndex = 10
        Me.lblTitle.Tag = Nothing
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTitle.Value = "Print Patient Note Log"
        '
        'lblDateTime
        '
        Me.lblDateTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTime.Location = New System.Drawing.Point(44, 63)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(114, 23)
        Me.lblDateTime.TabIndex = 88
        Me.lblDateTime.Tag = Nothing
        Me.lblDateTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblDateTime.Value = "From Date:"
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
        Me.dtStartDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartDate.DisplayFormat.NullText = "__/__/__"
        Me.dtStartDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.EditFormat.EmptyAsNull = False
        Me.dtStartDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartDate.EditFormat.NullText = "__/__/__"
        Me.dtStartDate.EditMask = "m#/d#/##"
        Me.dtStartDate.EmptyAsNull = True
        Me.dtStartDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtStartDate.ErrorInfo.ShowErrorMessage = False
        Me.dtStartDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtStartDate.Location = New System.Drawing.Point(173, 62)
        Me.dtStartDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtStartDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.NullText = "__/__/__"
        Me.dtStartDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtStartDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtStartDate.Size = New System.Drawing.Size(92, 18)
        Me.dtStartDate.TabIndex = 87
        Me.dtStartDate.Tag = Nothing
        Me.dtStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.Location = New System.Drawing.Point(44, 107)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(114, 23)
        Me.IsoLabel1.TabIndex = 90
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.IsoLabel1.Value = "To Date:"
        '
        'dtEndDate
        '
        Me.dtEndDate.AllowSpinLoop = False
        Me.dtEndDate.BackColor = System.Drawing.Color.Cyan
        Me.dtEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtEndDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtEndDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtEndDate.Calendar.ShowClearButton = False
        Me.dtEndDate.Calendar.ShowTodayButton = False
        Me.dtEndDate.Calendar.ShowTodayCircle = False
        Me.dtEndDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtEndDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtEndDate.CustomFormat = "MM/dd/yy"
        Me.dtEndDate.DateTimeInput = False
        Me.dtEndDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtEndDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtEndDate.DisplayFormat.NullText = "__/__/__"
        Me.dtEndDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtEndDate.EditFormat.EmptyAsNull = False
        Me.dtEndDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtEndDate.EditFormat.NullText = "__/__/__"
        Me.dtEndDate.EditMask = "m#/d#/##"
        Me.dtEndDate.EmptyAsNull = True
        Me.dtEndDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtEndDate.ErrorInfo.ShowErrorMessage = False
        Me.dtEndDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtEndDate.Location = New System.Drawing.Point(173, 106)
        Me.dtEndDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtEndDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.NullText = "__/__/__"
        Me.dtEndDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtEndDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtEndDate.Size = New System.Drawing.Size(92, 18)
        Me.dtEndDate.TabIndex = 89
        Me.dtEndDate.Tag = Nothing
        Me.dtEndDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(285, 165)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 155
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(161, 165)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(90, 23)
        Me.cmdClose.TabIndex = 154
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Location = New System.Drawing.Point(56, 165)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(90, 23)
        Me.cmdPrint.TabIndex = 156
        Me.cmdPrint.Text = "Print Preview"
        Me.cmdPrint.UseVisualStyleBackColor = True
        Me.cmdPrint.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrint.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmPatientNoteReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(348, 200)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.dtEndDate)
        Me.Controls.Add(Me.lblDateTime)
        Me.Controls.Add(Me.dtStartDate)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "frmPatientNoteReport"
        Me.Text = "Print Patient Notes"
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDateTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As Garvefen.ISOLabel
    Friend WithEvents lblDateTime As Garvefen.ISOLabel
    Public WithEvents dtStartDate As Garvefen.NNM.ISODateEdit
    Friend WithEvents IsoLabel1 As Garvefen.ISOLabel
    Public WithEvents dtEndDate As Garvefen.NNM.ISODateEdit
    Protected WithEvents cmdHelp As Garvefen.ISOButton
    Public WithEvents cmdClose As Garvefen.ISOButton
    Public WithEvents cmdPrint As Garvefen.ISOButton
End Class
End Namespace
