Imports C1.Win.C1Input
Imports System.ComponentModel

Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNNMProcedureEntry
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
        Me.cmdEventFlowsheet = New ISOButton
        Me.cmdCopy = New ISOButton
        Me.cmdNow = New ISOButton
        Me.lblUpdatedOn = New ISOLabel
        Me.IsoLabel2 = New ISOLabel
        Me.lblUpdatedBy = New ISOLabel
        Me.IsoLabel1 = New ISOLabel
        Me.chkAdmitType = New ISOCheckbox
        Me.cmbVerifyMethod = New ISOComboBox
        Me.lblVerifyMethod = New ISOLabel
        Me.lblCompleted = New ISOLabel
        Me.cmdFindCompletedBy = New ISOButton
        Me.txtCompletedBy = New ISOTextBox
        Me.lblCompletedBy = New ISOLabel
        Me.tmCompTime = New ISOTimeEdit
        Me.dtCompDate = New ISODateEdit
        Me.lblComplete = New ISOLabel
        Me.cmbReason = New ISOComboBox
        Me.lblReason = New ISOLabel
        Me.lblVerified = New ISOLabel
        Me.cmdFindVerifiedBy = New ISOButton
        Me.txtVerifiedBy = New ISOTextBox
        Me.lblVerifiedBy = New ISOLabel
        Me.lblStarted = New ISOLabel
        Me.cmdFindStartedBy = New ISOButton
        Me.lblStartedBy = New ISOLabel
        Me.txtStartedBy = New ISOTextBox
        Me.lblProc = New ISOLabel
        Me.tmStartTime = New ISOTimeEdit
        Me.dtStartDate = New ISODateEdit
        Me.lblStartDate = New ISOLabel
        Me.cmdHelp = New ISOButton
        Me.cmdCancel = New ISOButton
        Me.cmdApply = New ISOButton
        Me.cmdOk = New ISOButton
        CType(Me.cmdEventFlowsheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAdmitType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVerifyMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVerifyMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCompleted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFindCompletedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompletedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCompletedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmCompTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtCompDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblComplete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVerified, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFindVerifiedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVerifiedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVerifiedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStarted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFindStartedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStartedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStartedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdApply, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdEventFlowsheet
        '
        Me.cmdEventFlowsheet.Location = New System.Drawing.Point(348, 358)
        Me.cmdEventFlowsheet.Name = "cmdEventFlowsheet"
        Me.cmdEventFlowsheet.Size = New System.Drawing.Size(105, 23)
        Me.cmdEventFlowsheet.TabIndex = 175
        Me.cmdEventFlowsheet.Text = "Event Flowsheet"
        Me.cmdEventFlowsheet.UseVisualStyleBackColor = True
        Me.cmdEventFlowsheet.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEventFlowsheet.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(648, 129)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(99, 23)
        Me.cmdCopy.TabIndex = 174
        Me.cmdCopy.Text = "Use Started By"
        Me.cmdCopy.UseVisualStyleBackColor = True
        Me.cmdCopy.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCopy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNow
        '
        Me.cmdNow.Location = New System.Drawing.Point(677, 79)
        Me.cmdNow.Name = "cmdNow"
        Me.cmdNow.Size = New System.Drawing.Size(70, 23)
        Me.cmdNow.TabIndex = 173
        Me.cmdNow.Text = "Now"
        Me.cmdNow.UseVisualStyleBackColor = True
        Me.cmdNow.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNow.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(458, 319)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(105, 13)
        Me.lblUpdatedOn.TabIndex = 172
        Me.lblUpdatedOn.Tag = Nothing
        Me.lblUpdatedOn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUpdatedOn.Value = "date"
        Me.lblUpdatedOn.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.AutoSize = True
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(434, 319)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(25, 13)
        Me.IsoLabel2.TabIndex = 171
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel2.Value = "on:"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedBy
        '
        Me.lblUpdatedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedBy.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedBy.Location = New System.Drawing.Point(321, 319)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(105, 13)
        Me.lblUpdatedBy.TabIndex = 170
        Me.lblUpdatedBy.Tag = Nothing
        Me.lblUpdatedBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUpdatedBy.Value = "userid"
        Me.lblUpdatedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(218, 319)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(105, 13)
        Me.IsoLabel1.TabIndex = 169
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Last Updated By:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkAdmitType
        '
        Me.chkAdmitType.AutoSize = True
        Me.chkAdmitType.BackColor = System.Drawing.Color.Transparent
        Me.chkAdmitType.BorderColor = System.Drawing.Color.Transparent
        Me.chkAdmitType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkAdmitType.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAdmitType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAdmitType.ForeColor = System.Drawing.Color.Black
        Me.chkAdmitType.Location = New System.Drawing.Point(487, 261)
        Me.chkAdmitType.Name = "chkAdmitType"
        Me.chkAdmitType.Padding = New System.Windows.Forms.Padding(1)
        Me.chkAdmitType.ReadOnly = False
        Me.chkAdmitType.Size = New System.Drawing.Size(125, 19)
        Me.chkAdmitType.TabIndex = 9
        Me.chkAdmitType.Text = "Admit Procedure:"
        Me.chkAdmitType.UseVisualStyleBackColor = True
        Me.chkAdmitType.Value = Nothing
        Me.chkAdmitType.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkAdmitType.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbVerifyMethod
        '
        Me.cmbVerifyMethod.AllowSpinLoop = False
        Me.cmbVerifyMethod.BackColor = System.Drawing.Color.White
        Me.cmbVerifyMethod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbVerifyMethod.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbVerifyMethod.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbVerifyMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbVerifyMethod.GapHeight = 0
        Me.cmbVerifyMethod.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbVerifyMethod.ItemsDisplayMember = ""
        Me.cmbVerifyMethod.ItemsValueMember = ""
        Me.cmbVerifyMethod.Location = New System.Drawing.Point(517, 198)
        Me.cmbVerifyMethod.Name = "cmbVerifyMethod"
        Me.cmbVerifyMethod.Size = New System.Drawing.Size(130, 18)
        Me.cmbVerifyMethod.TabIndex = 7
        Me.cmbVerifyMethod.Tag = Nothing
        Me.cmbVerifyMethod.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblVerifyMethod
        '
        Me.lblVerifyMethod.AutoSize = True
        Me.lblVerifyMethod.BackColor = System.Drawing.Color.Transparent
        Me.lblVerifyMethod.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblVerifyMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerifyMethod.ForeColor = System.Drawing.Color.Black
        Me.lblVerifyMethod.Location = New System.Drawing.Point(411, 200)
        Me.lblVerifyMethod.Name = "lblVerifyMethod"
        Me.lblVerifyMethod.Size = New System.Drawing.Size(100, 13)
        Me.lblVerifyMethod.TabIndex = 166
        Me.lblVerifyMethod.Tag = Nothing
        Me.lblVerifyMethod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblVerifyMethod.Value = "Verified Method:"
        Me.lblVerifyMethod.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblVerifyMethod.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblCompleted
        '
        Me.lblCompleted.BackColor = System.Drawing.Color.Transparent
        Me.lblCompleted.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCompleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompleted.ForeColor = System.Drawing.Color.Navy
        Me.lblCompleted.Location = New System.Drawing.Point(461, 155)
        Me.lblCompleted.Name = "lblCompleted"
        Me.lblCompleted.Size = New System.Drawing.Size(195, 21)
        Me.lblCompleted.TabIndex = 165
        Me.lblCompleted.Tag = Nothing
        Me.lblCompleted.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblCompleted.Value = "Staff Name"
        Me.lblCompleted.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdFindCompletedBy
        '
        Me.cmdFindCompletedBy.Image = My.Resources.Resources.Find_VS
        Me.cmdFindCompletedBy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFindCompletedBy.Location = New System.Drawing.Point(618, 129)
        Me.cmdFindCompletedBy.Name = "cmdFindCompletedBy"
        Me.cmdFindCompletedBy.Size = New System.Drawing.Size(24, 23)
        Me.cmdFindCompletedBy.TabIndex = 164
        Me.cmdFindCompletedBy.UseVisualStyleBackColor = True
        Me.cmdFindCompletedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCompletedBy
        '
        Me.txtCompletedBy.BackColor = System.Drawing.Color.White
        Me.txtCompletedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompletedBy.EmptyAsNull = True
        Me.txtCompletedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompletedBy.Location = New System.Drawing.Point(502, 132)
        Me.txtCompletedBy.Name = "txtCompletedBy"
        Me.txtCompletedBy.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCompletedBy.Size = New System.Drawing.Size(110, 18)
        Me.txtCompletedBy.TabIndex = 5
        Me.txtCompletedBy.Tag = Nothing
        Me.txtCompletedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblCompletedBy
        '
        Me.lblCompletedBy.AutoSize = True
        Me.lblCompletedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblCompletedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCompletedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompletedBy.ForeColor = System.Drawing.Color.Black
        Me.lblCompletedBy.Location = New System.Drawing.Point(408, 134)
        Me.lblCompletedBy.Name = "lblCompletedBy"
        Me.lblCompletedBy.Size = New System.Drawing.Size(88, 13)
        Me.lblCompletedBy.TabIndex = 162
        Me.lblCompletedBy.Tag = Nothing
        Me.lblCompletedBy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCompletedBy.Value = "Completed By:"
        Me.lblCompletedBy.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblCompletedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tmCompTime
        '
        Me.tmCompTime.AllowSpinLoop = False
        Me.tmCompTime.BackColor = System.Drawing.Color.White
        Me.tmCompTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmCompTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmCompTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmCompTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmCompTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmCompTime.CustomFormat = "HH:mm"
        Me.tmCompTime.DateTimeInput = False
        Me.tmCompTime.DisplayFormat.EmptyAsNull = False
        Me.tmCompTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmCompTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmCompTime.DisplayFormat.NullText = "__:__"
        Me.tmCompTime.EditFormat.EmptyAsNull = False
        Me.tmCompTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmCompTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmCompTime.EditFormat.NullText = "__:__"
        Me.tmCompTime.EditMask = "Z0:M0"
        Me.tmCompTime.EmptyAsNull = True
        Me.tmCompTime.ErrorInfo.CanLoseFocus = True
        Me.tmCompTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmCompTime.ErrorInfo.ShowErrorMessage = False
        Me.tmCompTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmCompTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmCompTime.Location = New System.Drawing.Point(615, 84)
        Me.tmCompTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmCompTime.Name = "tmCompTime"
        Me.tmCompTime.NullText = "__:__"
        Me.tmCompTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmCompTime.Size = New System.Drawing.Size(56, 18)
        Me.tmCompTime.TabIndex = 3
        Me.tmCompTime.Tag = Nothing
        Me.tmCompTime.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.tmCompTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtCompDate
        '
        Me.dtCompDate.AllowSpinLoop = False
        Me.dtCompDate.BackColor = System.Drawing.Color.White
        Me.dtCompDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtCompDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtCompDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtCompDate.Calendar.ShowClearButton = False
        Me.dtCompDate.Calendar.ShowTodayButton = False
        Me.dtCompDate.Calendar.ShowTodayCircle = False
        Me.dtCompDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtCompDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtCompDate.CustomFormat = "MM/dd/yy"
        Me.dtCompDate.DateTimeInput = False
        Me.dtCompDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtCompDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtCompDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtCompDate.DisplayFormat.NullText = "__/__/__"
        Me.dtCompDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtCompDate.EditFormat.EmptyAsNull = False
        Me.dtCompDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtCompDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtCompDate.EditFormat.NullText = "__/__/__"
        Me.dtCompDate.EditMask = "m#/d#/##"
        Me.dtCompDate.EmptyAsNull = True
        Me.dtCompDate.ErrorInfo.CanLoseFocus = True
        Me.dtCompDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtCompDate.ErrorInfo.ShowErrorMessage = False
        Me.dtCompDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtCompDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtCompDate.Location = New System.Drawing.Point(517, 84)
        Me.dtCompDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtCompDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtCompDate.Name = "dtCompDate"
        Me.dtCompDate.NullText = "__/__/__"
        Me.dtCompDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtCompDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtCompDate.Size = New System.Drawing.Size(92, 18)
        Me.dtCompDate.TabIndex = 2
        Me.dtCompDate.Tag = Nothing
        Me.dtCompDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblComplete
        '
        Me.lblComplete.AutoSize = True
        Me.lblComplete.BackColor = System.Drawing.Color.Transparent
        Me.lblComplete.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblComplete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplete.ForeColor = System.Drawing.Color.Black
        Me.lblComplete.Location = New System.Drawing.Point(384, 86)
        Me.lblComplete.Name = "lblComplete"
        Me.lblComplete.Size = New System.Drawing.Size(127, 13)
        Me.lblComplete.TabIndex = 159
        Me.lblComplete.Tag = Nothing
        Me.lblComplete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblComplete.Value = "Complete Date/Time:"
        Me.lblComplete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblComplete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbReason
        '
        Me.cmbReason.AllowSpinLoop = False
        Me.cmbReason.BackColor = System.Drawing.Color.White
        Me.cmbReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbReason.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbReason.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReason.GapHeight = 0
        Me.cmbReason.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbReason.ItemsDisplayMember = ""
        Me.cmbReason.ItemsValueMember = ""
        Me.cmbReason.Location = New System.Drawing.Point(205, 264)
        Me.cmbReason.Name = "cmbReason"
        Me.cmbReason.Size = New System.Drawing.Size(252, 18)
        Me.cmbReason.TabIndex = 8
        Me.cmbReason.Tag = Nothing
        Me.cmbReason.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblReason
        '
        Me.lblReason.AutoSize = True
        Me.lblReason.BackColor = System.Drawing.Color.Transparent
        Me.lblReason.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReason.ForeColor = System.Drawing.Color.Black
        Me.lblReason.Location = New System.Drawing.Point(145, 264)
        Me.lblReason.Name = "lblReason"
        Me.lblReason.Size = New System.Drawing.Size(54, 13)
        Me.lblReason.TabIndex = 157
        Me.lblReason.Tag = Nothing
        Me.lblReason.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblReason.Value = "Reason:"
        Me.lblReason.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblReason.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblVerified
        '
        Me.lblVerified.BackColor = System.Drawing.Color.Transparent
        Me.lblVerified.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblVerified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerified.ForeColor = System.Drawing.Color.Navy
        Me.lblVerified.Location = New System.Drawing.Point(164, 221)
        Me.lblVerified.Name = "lblVerified"
        Me.lblVerified.Size = New System.Drawing.Size(195, 21)
        Me.lblVerified.TabIndex = 156
        Me.lblVerified.Tag = Nothing
        Me.lblVerified.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblVerified.Value = "Staff Name"
        Me.lblVerified.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdFindVerifiedBy
        '
        Me.cmdFindVerifiedBy.Image = My.Resources.Resources.Find_VS
        Me.cmdFindVerifiedBy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFindVerifiedBy.Location = New System.Drawing.Point(321, 195)
        Me.cmdFindVerifiedBy.Name = "cmdFindVerifiedBy"
        Me.cmdFindVerifiedBy.Size = New System.Drawing.Size(24, 23)
        Me.cmdFindVerifiedBy.TabIndex = 155
        Me.cmdFindVerifiedBy.UseVisualStyleBackColor = True
        Me.cmdFindVerifiedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtVerifiedBy
        '
        Me.txtVerifiedBy.BackColor = System.Drawing.Color.White
        Me.txtVerifiedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVerifiedBy.EmptyAsNull = True
        Me.txtVerifiedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVerifiedBy.Location = New System.Drawing.Point(205, 200)
        Me.txtVerifiedBy.Name = "txtVerifiedBy"
        Me.txtVerifiedBy.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtVerifiedBy.Size = New System.Drawing.Size(110, 18)
        Me.txtVerifiedBy.TabIndex = 6
        Me.txtVerifiedBy.Tag = Nothing
        Me.txtVerifiedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblVerifiedBy
        '
        Me.lblVerifiedBy.AutoSize = True
        Me.lblVerifiedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblVerifiedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblVerifiedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerifiedBy.ForeColor = System.Drawing.Color.Black
        Me.lblVerifiedBy.Location = New System.Drawing.Point(129, 200)
        Me.lblVerifiedBy.Name = "lblVerifiedBy"
        Me.lblVerifiedBy.Size = New System.Drawing.Size(72, 13)
        Me.lblVerifiedBy.TabIndex = 153
        Me.lblVerifiedBy.Tag = Nothing
        Me.lblVerifiedBy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblVerifiedBy.Value = "Verified By:"
        Me.lblVerifiedBy.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblVerifiedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStarted
        '
        Me.lblStarted.BackColor = System.Drawing.Color.Transparent
        Me.lblStarted.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStarted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStarted.ForeColor = System.Drawing.Color.Navy
        Me.lblStarted.Location = New System.Drawing.Point(164, 155)
        Me.lblStarted.Name = "lblStarted"
        Me.lblStarted.Size = New System.Drawing.Size(195, 21)
        Me.lblStarted.TabIndex = 152
        Me.lblStarted.Tag = Nothing
        Me.lblStarted.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblStarted.Value = "Staff Name"
        Me.lblStarted.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdFindStartedBy
        '
        Me.cmdFindStartedBy.Image = My.Resources.Resources.Find_VS
        Me.cmdFindStartedBy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFindStartedBy.Location = New System.Drawing.Point(321, 129)
        Me.cmdFindStartedBy.Name = "cmdFindStartedBy"
        Me.cmdFindStartedBy.Size = New System.Drawing.Size(24, 23)
        Me.cmdFindStartedBy.TabIndex = 150
        Me.cmdFindStartedBy.UseVisualStyleBackColor = True
        Me.cmdFindStartedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStartedBy
        '
        Me.lblStartedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblStartedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStartedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartedBy.ForeColor = System.Drawing.Color.Black
        Me.lblStartedBy.Location = New System.Drawing.Point(86, 134)
        Me.lblStartedBy.Name = "lblStartedBy"
        Me.lblStartedBy.Size = New System.Drawing.Size(113, 13)
        Me.lblStartedBy.TabIndex = 151
        Me.lblStartedBy.Tag = Nothing
        Me.lblStartedBy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStartedBy.Value = "Started By:"
        Me.lblStartedBy.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblStartedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtStartedBy
        '
        Me.txtStartedBy.BackColor = System.Drawing.Color.Cyan
        Me.txtStartedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartedBy.EmptyAsNull = True
        Me.txtStartedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartedBy.Location = New System.Drawing.Point(205, 132)
        Me.txtStartedBy.Name = "txtStartedBy"
        Me.txtStartedBy.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStartedBy.Size = New System.Drawing.Size(110, 18)
        Me.txtStartedBy.TabIndex = 4
        Me.txtStartedBy.Tag = Nothing
        Me.txtStartedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblProc
        '
        Me.lblProc.BackColor = System.Drawing.Color.Transparent
        Me.lblProc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblProc.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProc.ForeColor = System.Drawing.Color.Black
        Me.lblProc.Location = New System.Drawing.Point(3, 13)
        Me.lblProc.Name = "lblProc"
        Me.lblProc.Size = New System.Drawing.Size(795, 24)
        Me.lblProc.TabIndex = 148
        Me.lblProc.Tag = Nothing
        Me.lblProc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProc.Value = "Introduction Venous Catheter or Needle"
        Me.lblProc.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblProc.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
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
        Me.tmStartTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.DisplayFormat.NullText = "__:__"
        Me.tmStartTime.EditFormat.EmptyAsNull = False
        Me.tmStartTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.EditFormat.NullText = "__:__"
        Me.tmStartTime.EditMask = "Z0:M0"
        Me.tmStartTime.EmptyAsNull = True
        Me.tmStartTime.ErrorInfo.CanLoseFocus = True
        Me.tmStartTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmStartTime.ErrorInfo.ShowErrorMessage = False
        Me.tmStartTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmStartTime.Location = New System.Drawing.Point(303, 84)
        Me.tmStartTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmStartTime.Name = "tmStartTime"
        Me.tmStartTime.NullText = "__:__"
        Me.tmStartTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmStartTime.Size = New System.Drawing.Size(56, 18)
        Me.tmStartTime.TabIndex = 1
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
        Me.dtStartDate.ErrorInfo.CanLoseFocus = True
        Me.dtStartDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtStartDate.ErrorInfo.ShowErrorMessage = False
        Me.dtStartDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtStartDate.Location = New System.Drawing.Point(205, 84)
        Me.dtStartDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtStartDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.NullText = "__/__/__"
        Me.dtStartDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtStartDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtStartDate.Size = New System.Drawing.Size(92, 18)
        Me.dtStartDate.TabIndex = 0
        Me.dtStartDate.Tag = Nothing
        Me.dtStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStartDate
        '
        Me.lblStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblStartDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.ForeColor = System.Drawing.Color.Black
        Me.lblStartDate.Location = New System.Drawing.Point(50, 86)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(149, 13)
        Me.lblStartDate.TabIndex = 146
        Me.lblStartDate.Tag = Nothing
        Me.lblStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStartDate.Value = "Start Date/Time:"
        Me.lblStartDate.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(719, 401)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 143
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.BackgroundImage = My.Resources.Resources.Notes_BG_with_Bars_short
        Me.cmdCancel.Location = New System.Drawing.Point(452, 401)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(105, 23)
        Me.cmdCancel.TabIndex = 142
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(243, 401)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(70, 23)
        Me.cmdApply.TabIndex = 141
        Me.cmdApply.Text = "Save"
        Me.cmdApply.UseVisualStyleBackColor = True
        Me.cmdApply.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdApply.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(330, 401)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(105, 23)
        Me.cmdOk.TabIndex = 10
        Me.cmdOk.Text = "Save and Close"
        Me.cmdOk.UseVisualStyleBackColor = True
        Me.cmdOk.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdOk.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmNNMProcedureEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Notes_BG_with_Bars_short
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(784, 447)
        Me.Controls.Add(Me.cmdEventFlowsheet)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.cmdNow)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.chkAdmitType)
        Me.Controls.Add(Me.cmbVerifyMethod)
        Me.Controls.Add(Me.lblVerifyMethod)
        Me.Controls.Add(Me.lblCompleted)
        Me.Controls.Add(Me.cmdFindCompletedBy)
        Me.Controls.Add(Me.txtCompletedBy)
        Me.Controls.Add(Me.lblCompletedBy)
        Me.Controls.Add(Me.tmCompTime)
        Me.Controls.Add(Me.dtCompDate)
        Me.Controls.Add(Me.lblComplete)
        Me.Controls.Add(Me.cmbReason)
        Me.Controls.Add(Me.lblReason)
        Me.Controls.Add(Me.lblVerified)
        Me.Controls.Add(Me.cmdFindVerifiedBy)
        Me.Controls.Add(Me.txtVerifiedBy)
        Me.Controls.Add(Me.lblVerifiedBy)
        Me.Controls.Add(Me.lblStarted)
        Me.Controls.Add(Me.cmdFindStartedBy)
        Me.Controls.Add(Me.lblStartedBy)
        Me.Controls.Add(Me.txtStartedBy)
        Me.Controls.Add(Me.lblProc)
        Me.Controls.Add(Me.tmStartTime)
        Me.Controls.Add(Me.dtStartDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNNMProcedureEntry"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Procedure Detail"
        CType(Me.cmdEventFlowsheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAdmitType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVerifyMethod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVerifyMethod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCompleted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdFindCompletedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompletedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCompletedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmCompTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtCompDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblComplete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVerified, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdFindVerifiedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVerifiedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVerifiedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStarted, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdFindStartedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStartedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStartedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdApply, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdApply As ISOButton
    Public WithEvents cmdOk As ISOButton
    Public WithEvents cmdCancel As ISOButton
    Protected WithEvents cmdHelp As ISOButton
    Public WithEvents tmStartTime As ISOTimeEdit
    Public WithEvents dtStartDate As ISODateEdit
    Public WithEvents lblStartDate As ISOLabel
    Public WithEvents lblProc As ISOLabel
    Public WithEvents cmdFindStartedBy As ISOButton
    Public WithEvents lblStartedBy As ISOLabel
    Public WithEvents txtStartedBy As ISOTextBox
    Public WithEvents lblStarted As ISOLabel
    Public WithEvents lblVerifiedBy As ISOLabel
    Public WithEvents txtVerifiedBy As ISOTextBox
    Public WithEvents cmdFindVerifiedBy As ISOButton
    Public WithEvents lblVerified As ISOLabel
    Public WithEvents lblReason As ISOLabel
    Public WithEvents cmbReason As ISOComboBox
    Public WithEvents lblComplete As ISOLabel
    Public WithEvents dtCompDate As ISODateEdit
    Public WithEvents tmCompTime As ISOTimeEdit
    Public WithEvents lblCompletedBy As ISOLabel
    Public WithEvents txtCompletedBy As ISOTextBox
    Public WithEvents cmdFindCompletedBy As ISOButton
    Public WithEvents lblCompleted As ISOLabel
    Public WithEvents lblVerifyMethod As ISOLabel
    Public WithEvents cmbVerifyMethod As ISOComboBox
    Public WithEvents chkAdmitType As ISOCheckbox
    Public WithEvents IsoLabel1 As ISOLabel
    Public WithEvents lblUpdatedBy As ISOLabel
    Public WithEvents IsoLabel2 As ISOLabel
    Public WithEvents lblUpdatedOn As ISOLabel
    Public WithEvents cmdNow As ISOButton
    Public WithEvents cmdCopy As ISOButton
    Public WithEvents cmdEventFlowsheet As ISOButton
End Class

End Namespace
