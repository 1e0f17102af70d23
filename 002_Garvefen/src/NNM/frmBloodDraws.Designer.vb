Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBloodDraws
    Inherits Garvefen.NNM.frmNNMStandardExam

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBloodDraws))
        Me.txtComments = New Garvefen.ISOTextBox
        Me.txtBloodTaken = New Garvefen.NNM.ISONumericTextBox
        Me.IsoLabel13 = New Garvefen.ISOLabel
        Me.Label7 = New Garvefen.ISOLabel
        Me.lblToDeptLabel = New Garvefen.ISOLabel
        Me.cmbDrawnFor = New Garvefen.NNM.ISOComboBox
        Me.IsoLabel1 = New Garvefen.ISOLabel
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrevious, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDiag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReminders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBloodTaken, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblToDeptLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDrawnFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(189, 339)
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(265, 339)
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(341, 339)
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(604, 339)
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(528, 339)
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(417, 339)
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(113, 339)
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.Location = New System.Drawing.Point(457, 308)
        '
        'lblUpdatedBy
        '
        Me.lblUpdatedBy.Location = New System.Drawing.Point(350, 308)
        '
        'lblUpdatedOnLbl
        '
        Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(434, 308)
        '
        'lblUpdatedByLbl
        '
        Me.lblUpdatedByLbl.Location = New System.Drawing.Point(248, 308)
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(743, 339)
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(519, 67)
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(519, 97)
        '
        'tmStartTime
        '
        Me.tmStartTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmStartTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmStartTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmStartTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmStartTime.DisplayFormat.EmptyAsNull = False
        Me.tmStartTime.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.tmStartTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.DisplayFormat.NullText = "__:__"
        Me.tmStartTime.EditFormat.EmptyAsNull = False
        Me.tmStartTime.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.tmStartTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.EditFormat.NullText = "__:__"
        Me.tmStartTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmStartTime.ErrorInfo.ShowErrorMessage = False
        Me.tmStartTime.Location = New System.Drawing.Point(383, 98)
        Me.tmStartTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmStartTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        '
        'dtDate
        '
        Me.dtDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtDate.Calendar.ShowClearButton = False
        Me.dtDate.Calendar.ShowTodayButton = False
        Me.dtDate.Calendar.ShowTodayCircle = False
        Me.dtDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtDate.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDate.DisplayFormat.NullText = "__/__/__"
        Me.dtDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtDate.EditFormat.EmptyAsNull = False
        Me.dtDate.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDate.EditFormat.NullText = "__/__/__"
        Me.dtDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtDate.ErrorInfo.ShowErrorMessage = False
        Me.dtDate.Location = New System.Drawing.Point(383, 68)
        Me.dtDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(343, 101)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(343, 71)
        '
        'lblHeader
        '
        Me.lblHeader.Location = New System.Drawing.Point(68, 3)
        Me.lblHeader.Size = New System.Drawing.Size(648, 24)
        Me.lblHeader.Value = "Blood Drawn"
        '
        'cmdDiag
        '
        Me.cmdDiag.Location = New System.Drawing.Point(174, 67)
        '
        'cmdReminders
        '
        Me.cmdReminders.Location = New System.Drawing.Point(107, 12)
        Me.cmdReminders.Visible = False
        '
        'txtComments
        '
        Me.txtComments.BackColor = System.Drawing.Color.White
        Me.txtComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(201, 200)
        Me.txtComments.MaxLength = 250
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Size = New System.Drawing.Size(522, 76)
        Me.txtComments.TabIndex = 127
        Me.txtComments.Tag = Nothing
        Me.txtComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtBloodTaken
        '
        Me.txtBloodTaken.BackColor = System.Drawing.Color.White
        Me.txtBloodTaken.DecimalPlaces = 0
        Me.txtBloodTaken.FieldBoundTo = Nothing
        Me.txtBloodTaken.Location = New System.Drawing.Point(596, 146)
        Me.txtBloodTaken.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtBloodTaken.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBloodTaken.Name = "txtBloodTaken"
        Me.txtBloodTaken.ReadOnly = False
        Me.txtBloodTaken.ShowSpinnerButtons = True
        Me.txtBloodTaken.Size = New System.Drawing.Size(65, 18)
        Me.txtBloodTaken.TabIndex = 126
        Me.txtBloodTaken.Value = resources.GetObject("txtBloodTaken.Value")
        '
        'IsoLabel13
        '
        Me.IsoLabel13.AutoSize = True
        Me.IsoLabel13.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel13.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel13.Location = New System.Drawing.Point(511, 149)
        Me.IsoLabel13.Name = "IsoLabel13"
        Me.IsoLabel13.Size = New System.Drawing.Size(83, 13)
        Me.IsoLabel13.TabIndex = 129
        Me.IsoLabel13.Tag = Nothing
        Me.IsoLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel13.Value = "Blood Taken:"
        Me.IsoLabel13.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel13.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(127, 202)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 130
        Me.Label7.Tag = Nothing
        Me.Label7.Value = "Comments:"
        '
        'lblToDeptLabel
        '
        Me.lblToDeptLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblToDeptLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblToDeptLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDeptLabel.ForeColor = System.Drawing.Color.Black
        Me.lblToDeptLabel.Location = New System.Drawing.Point(117, 148)
        Me.lblToDeptLabel.Name = "lblToDeptLabel"
        Me.lblToDeptLabel.Size = New System.Drawing.Size(109, 14)
        Me.lblToDeptLabel.TabIndex = 222
        Me.lblToDeptLabel.Tag = Nothing
        Me.lblToDeptLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblToDeptLabel.Value = "Blood Drawn For:"
        Me.lblToDeptLabel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblToDeptLabel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDrawnFor
        '
        Me.cmbDrawnFor.AllowSpinLoop = False
        Me.cmbDrawnFor.BackColor = System.Drawing.Color.Cyan
        Me.cmbDrawnFor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDrawnFor.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDrawnFor.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDrawnFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDrawnFor.GapHeight = 0
        Me.cmbDrawnFor.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDrawnFor.ItemsDisplayMember = ""
        Me.cmbDrawnFor.ItemsValueMember = ""
        Me.cmbDrawnFor.Location = New System.Drawing.Point(235, 146)
        Me.cmbDrawnFor.Name = "cmbDrawnFor"
        Me.cmbDrawnFor.Size = New System.Drawing.Size(240, 18)
        Me.cmbDrawnFor.TabIndex = 221
        Me.cmbDrawnFor.Tag = Nothing
        Me.cmbDrawnFor.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(667, 149)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(19, 13)
        Me.IsoLabel1.TabIndex = 223
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "ml"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmBloodDraws
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(819, 404)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.lblToDeptLabel)
        Me.Controls.Add(Me.cmbDrawnFor)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.txtBloodTaken)
        Me.Controls.Add(Me.IsoLabel13)
        Me.Name = "frmBloodDraws"
        Me.Text = "Blood Drawn"
        Me.Controls.SetChildIndex(Me.IsoLabel13, 0)
        Me.Controls.SetChildIndex(Me.txtBloodTaken, 0)
        Me.Controls.SetChildIndex(Me.txtComments, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.cmbDrawnFor, 0)
        Me.Controls.SetChildIndex(Me.lblToDeptLabel, 0)
        Me.Controls.SetChildIndex(Me.cmdHelp, 0)
        Me.Controls.SetChildIndex(Me.lblUpdatedByLbl, 0)
        Me.Controls.SetChildIndex(Me.lblUpdatedOnLbl, 0)
        Me.Controls.SetChildIndex(Me.lblUpdatedBy, 0)
        Me.Controls.SetChildIndex(Me.lblUpdatedOn, 0)
        Me.Controls.SetChildIndex(Me.cmdNew, 0)
        Me.Controls.SetChildIndex(Me.cmdSaveAndClose, 0)
        Me.Controls.SetChildIndex(Me.cmdCancel, 0)
        Me.Controls.SetChildIndex(Me.cmdClose, 0)
        Me.Controls.SetChildIndex(Me.cmdSave, 0)
        Me.Controls.SetChildIndex(Me.cmdDelete, 0)
        Me.Controls.SetChildIndex(Me.cmdEdit, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.dtDate, 0)
        Me.Controls.SetChildIndex(Me.tmStartTime, 0)
        Me.Controls.SetChildIndex(Me.cmdNext, 0)
        Me.Controls.SetChildIndex(Me.cmdPrevious, 0)
        Me.Controls.SetChildIndex(Me.lblHeader, 0)
        Me.Controls.SetChildIndex(Me.cmdReminders, 0)
        Me.Controls.SetChildIndex(Me.cmdDiag, 0)
        Me.Controls.SetChildIndex(Me.IsoLabel1, 0)
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrevious, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDiag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReminders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBloodTaken, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblToDeptLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDrawnFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtComments As Garvefen.ISOTextBox
    Public WithEvents txtBloodTaken As Garvefen.NNM.ISONumericTextBox
    Public WithEvents IsoLabel13 As Garvefen.ISOLabel
    Public WithEvents Label7 As Garvefen.ISOLabel
    Public WithEvents lblToDeptLabel As Garvefen.ISOLabel
    Public WithEvents cmbDrawnFor As Garvefen.NNM.ISOComboBox
    Public WithEvents IsoLabel1 As Garvefen.ISOLabel
End Class
End Namespace
