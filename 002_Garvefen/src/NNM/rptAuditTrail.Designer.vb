Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class rptAuditTrail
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
    Public WithEvents lblReportTitle As Garvefen.ISOLabel
    Public WithEvents dtEndDate As Garvefen.NNM.ISODateEdit
    Public WithEvents IsoLabel1 As Garvefen.ISOLabel
    Public WithEvents dtStartDate As Garvefen.NNM.ISODateEdit
    Public WithEvents Label3 As Garvefen.ISOLabel
    Public WithEvents lblSpecificTask As Garvefen.ISOLabel
    Public WithEvents IsoLabel2 As Garvefen.ISOLabel
    Public WithEvents cmbTable As Garvefen.NNM.ISOComboBox
    Public WithEvents fmePatients As Windows.Forms.GroupBox
    Public WithEvents rbUserName As Garvefen.ISORadioButton
    Public WithEvents rbDataAffected As Garvefen.ISORadioButton
    Public WithEvents chkDescSort As Garvefen.ISOCheckbox
    Public WithEvents fmeAuditTypes As Windows.Forms.GroupBox
    Public WithEvents chkPrint As Garvefen.ISOCheckbox
    Public WithEvents chkView As Garvefen.ISOCheckbox
    Public WithEvents CmdHelp As Garvefen.ISOButton
    Public WithEvents cmdClose As Garvefen.ISOButton
    Public WithEvents cmdPrintPreview As Garvefen.ISOButton
    Public WithEvents lblStaff As Garvefen.ISOLabel
    Public WithEvents IsoLabel4 As Garvefen.ISOLabel
    Public WithEvents txtStaffID As Garvefen.ISOTextBox
    Public WithEvents rbActionType As Garvefen.ISORadioButton
    Public WithEvents rbPatient As Garvefen.ISORadioButton
    Public WithEvents rbDateTime As Garvefen.ISORadioButton
    Public WithEvents chkCopy As Garvefen.ISOCheckbox
    Public WithEvents cmdFindStaff As Garvefen.ISOButton
    Public WithEvents IsoLabel3 As Garvefen.ISOLabel
    Public WithEvents IsoLabel5 As Garvefen.ISOLabel
    Public WithEvents IsoButton1 As Garvefen.ISOButton
    Public WithEvents IsoButton2 As Garvefen.ISOButton
    Public WithEvents IsoButton3 As Garvefen.ISOButton
    Public WithEvents IsoLabel6 As Garvefen.ISOLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptAuditTrail))
        Me.lblReportTitle = New Garvefen.ISOLabel()
        Me.dtEndDate = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.dtStartDate = New Garvefen.NNM.ISODateEdit()
        Me.Label3 = New Garvefen.ISOLabel()
        Me.lblSpecificTask = New Garvefen.ISOLabel()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.cmbTable = New Garvefen.NNM.ISOComboBox()
        Me.fmePatients = New System.Windows.Forms.GroupBox()
        Me.rbActionType = New Garvefen.ISORadioButton()
        Me.rbPatient = New Garvefen.ISORadioButton()
        Me.rbDateTime = New Garvefen.ISORadioButton()
        Me.rbUserName = New Garvefen.ISORadioButton()
        Me.rbDataAffected = New Garvefen.ISORadioButton()
        Me.chkDescSort = New Garvefen.ISOCheckbox()
        Me.fmeAuditTypes = New System.Windows.Forms.GroupBox()
        Me.chkCopy = New Garvefen.ISOCheckbox()
        Me.chkPrint = New Garvefen.ISOCheckbox()
        Me.chkView = New Garvefen.ISOCheckbox()
        Me.CmdHelp = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdPrintPreview = New Garvefen.ISOButton()
        Me.lblStaff = New Garvefen.ISOLabel()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.txtStaffID = New Garvefen.ISOTextBox()
        Me.cmdFindStaff = New Garvefen.ISOButton()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.IsoLabel5 = New Garvefen.ISOLabel()
        Me.IsoButton1 = New Garvefen.ISOButton()
        Me.IsoButton2 = New Garvefen.ISOButton()
        Me.IsoButton3 = New Garvefen.ISOButton()
        Me.IsoLabel6 = New Garvefen.ISOLabel()
        CType(Me.lblReportTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSpecificTask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmePatients.SuspendLayout()
        CType(Me.chkDescSort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmeAuditTypes.SuspendLayout()
        CType(Me.chkCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrintPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStaff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStaffID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFindStaff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoButton2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoButton3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblReportTitle
        '
        Me.lblReportTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblReportTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblReportTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportTitle.ForeColor = System.Drawing.Color.Black
        Me.lblReportTitle.Location = New System.Drawing.Point(39, 9)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Size = New System.Drawing.Size(317, 24)
        Me.lblReportTitle.TabIndex = 135
        Me.lblReportTitle.Tag = Nothing
        Me.lblReportTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblReportTitle.Value = "Audit Trail Report"
        Me.lblReportTitle.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblReportTitle.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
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
        Me.dtEndDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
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
        Me.dtEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtEndDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtEndDate.Location = New System.Drawing.Point(280, 85)
        Me.dtEndDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtEndDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.NullText = "__/__/__"
        Me.dtEndDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtEndDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtEndDate.Size = New System.Drawing.Size(91, 18)
        Me.dtEndDate.TabIndex = 1
        Me.dtEndDate.Tag = Nothing
        Me.dtEndDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(250, 86)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(26, 13)
        Me.IsoLabel1.TabIndex = 139
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "To:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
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
        Me.dtStartDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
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
        Me.dtStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtStartDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtStartDate.Location = New System.Drawing.Point(114, 86)
        Me.dtStartDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtStartDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.NullText = "__/__/__"
        Me.dtStartDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtStartDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtStartDate.Size = New System.Drawing.Size(91, 18)
        Me.dtStartDate.TabIndex = 0
        Me.dtStartDate.Tag = Nothing
        Me.dtStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(76, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 137
        Me.Label3.Tag = Nothing
        Me.Label3.Value = "From:"
        Me.Label3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblSpecificTask
        '
        Me.lblSpecificTask.BackColor = System.Drawing.Color.Transparent
        Me.lblSpecificTask.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblSpecificTask.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecificTask.ForeColor = System.Drawing.Color.Black
        Me.lblSpecificTask.Location = New System.Drawing.Point(39, 59)
        Me.lblSpecificTask.Name = "lblSpecificTask"
        Me.lblSpecificTask.Size = New System.Drawing.Size(302, 20)
        Me.lblSpecificTask.TabIndex = 140
        Me.lblSpecificTask.Tag = Nothing
        Me.lblSpecificTask.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSpecificTask.Value = "Audit trail detail for the following date range:"
        Me.lblSpecificTask.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblSpecificTask.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(12, 125)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(117, 18)
        Me.IsoLabel2.TabIndex = 142
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel2.Value = "Table Affected"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbTable
        '
        Me.cmbTable.AllowSpinLoop = False
        Me.cmbTable.BackColor = System.Drawing.Color.White
        Me.cmbTable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbTable.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbTable.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTable.GapHeight = 0
        Me.cmbTable.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbTable.ItemsDisplayMember = ""
        Me.cmbTable.ItemsValueMember = ""
        Me.cmbTable.Location = New System.Drawing.Point(130, 125)
        Me.cmbTable.Name = "cmbTable"
        Me.cmbTable.Size = New System.Drawing.Size(230, 18)
        Me.cmbTable.TabIndex = 2
        Me.cmbTable.Tag = Nothing
        Me.cmbTable.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'fmePatients
        '
        Me.fmePatients.BackColor = System.Drawing.Color.Transparent
        Me.fmePatients.Controls.Add(Me.rbActionType)
        Me.fmePatients.Controls.Add(Me.rbPatient)
        Me.fmePatients.Controls.Add(Me.rbDateTime)
        Me.fmePatients.Controls.Add(Me.rbUserName)
        Me.fmePatients.Controls.Add(Me.rbDataAffected)
        Me.fmePatients.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmePatients.Location = New System.Drawing.Point(54, 166)
        Me.fmePatients.Name = "fmePatients"
        Me.fmePatients.Size = New System.Drawing.Size(339, 112)
        Me.fmePatients.TabIndex = 3
        Me.fmePatients.TabStop = False
        Me.fmePatients.Text = "Order By"
        '
        'rbActionType
        '
        Me.rbActionType.AutoSize = True
        Me.rbActionType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbActionType.ForeColor = System.Drawing.Color.Black
        Me.rbActionType.Location = New System.Drawing.Point(181, 50)
        Me.rbActionType.Name = "rbActionType"
        Me.rbActionType.Size = New System.Drawing.Size(82, 17)
        Me.rbActionType.TabIndex = 4
        Me.rbActionType.Text = "Action Type"
        '
        'rbPatient
        '
        Me.rbPatient.AutoSize = True
        Me.rbPatient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPatient.ForeColor = System.Drawing.Color.Black
        Me.rbPatient.Location = New System.Drawing.Point(35, 76)
        Me.rbPatient.Name = "rbPatient"
        Me.rbPatient.Size = New System.Drawing.Size(58, 17)
        Me.rbPatient.TabIndex = 2
        Me.rbPatient.Text = "Patient"
        '
        'rbDateTime
        '
        Me.rbDateTime.AutoSize = True
        Me.rbDateTime.Checked = True
        Me.rbDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbDateTime.ForeColor = System.Drawing.Color.Black
        Me.rbDateTime.Location = New System.Drawing.Point(35, 50)
        Me.rbDateTime.Name = "rbDateTime"
        Me.rbDateTime.Size = New System.Drawing.Size(76, 17)
        Me.rbDateTime.TabIndex = 1
        Me.rbDateTime.TabStop = True
        Me.rbDateTime.Text = "Date/Time"
        '
        'rbUserName
        '
        Me.rbUserName.AutoSize = True
        Me.rbUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbUserName.ForeColor = System.Drawing.Color.Black
        Me.rbUserName.Location = New System.Drawing.Point(181, 26)
        Me.rbUserName.Name = "rbUserName"
        Me.rbUserName.Size = New System.Drawing.Size(78, 17)
        Me.rbUserName.TabIndex = 3
        Me.rbUserName.Text = "User Name"
        '
        'rbDataAffected
        '
        Me.rbDataAffected.AutoSize = True
        Me.rbDataAffected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbDataAffected.ForeColor = System.Drawing.Color.Black
        Me.rbDataAffected.Location = New System.Drawing.Point(35, 26)
        Me.rbDataAffected.Name = "rbDataAffected"
        Me.rbDataAffected.Size = New System.Drawing.Size(91, 17)
        Me.rbDataAffected.TabIndex = 0
        Me.rbDataAffected.Text = "Data Affected"
        '
        'chkDescSort
        '
        Me.chkDescSort.AutoSize = True
        Me.chkDescSort.BackColor = System.Drawing.Color.Transparent
        Me.chkDescSort.BorderColor = System.Drawing.Color.Transparent
        Me.chkDescSort.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkDescSort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDescSort.ForeColor = System.Drawing.Color.Black
        Me.chkDescSort.Location = New System.Drawing.Point(54, 304)
        Me.chkDescSort.Name = "chkDescSort"
        Me.chkDescSort.Padding = New System.Windows.Forms.Padding(1)
        Me.chkDescSort.ReadOnly = False
        Me.chkDescSort.Size = New System.Drawing.Size(204, 19)
        Me.chkDescSort.TabIndex = 4
        Me.chkDescSort.Text = "Sort report in descending order"
        Me.chkDescSort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDescSort.UseVisualStyleBackColor = True
        Me.chkDescSort.Value = False
        Me.chkDescSort.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkDescSort.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'fmeAuditTypes
        '
        Me.fmeAuditTypes.BackColor = System.Drawing.Color.Transparent
        Me.fmeAuditTypes.Controls.Add(Me.chkCopy)
        Me.fmeAuditTypes.Controls.Add(Me.chkPrint)
        Me.fmeAuditTypes.Controls.Add(Me.chkView)
        Me.fmeAuditTypes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeAuditTypes.Location = New System.Drawing.Point(137, 348)
        Me.fmeAuditTypes.Name = "fmeAuditTypes"
        Me.fmeAuditTypes.Size = New System.Drawing.Size(173, 97)
        Me.fmeAuditTypes.TabIndex = 5
        Me.fmeAuditTypes.TabStop = False
        Me.fmeAuditTypes.Text = "Include"
        '
        'chkCopy
        '
        Me.chkCopy.AutoSize = True
        Me.chkCopy.BackColor = System.Drawing.Color.Transparent
        Me.chkCopy.BorderColor = System.Drawing.Color.Transparent
        Me.chkCopy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCopy.ForeColor = System.Drawing.Color.Black
        Me.chkCopy.Location = New System.Drawing.Point(38, 65)
        Me.chkCopy.Name = "chkCopy"
        Me.chkCopy.Padding = New System.Windows.Forms.Padding(1)
        Me.chkCopy.ReadOnly = False
        Me.chkCopy.Size = New System.Drawing.Size(52, 19)
        Me.chkCopy.TabIndex = 4
        Me.chkCopy.Text = "Copy"
        Me.chkCopy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCopy.UseVisualStyleBackColor = True
        Me.chkCopy.Value = False
        Me.chkCopy.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkCopy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkPrint
        '
        Me.chkPrint.AutoSize = True
        Me.chkPrint.BackColor = System.Drawing.Color.Transparent
        Me.chkPrint.BorderColor = System.Drawing.Color.Transparent
        Me.chkPrint.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrint.ForeColor = System.Drawing.Color.Black
        Me.chkPrint.Location = New System.Drawing.Point(38, 44)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.Padding = New System.Windows.Forms.Padding(1)
        Me.chkPrint.ReadOnly = False
        Me.chkPrint.Size = New System.Drawing.Size(49, 19)
        Me.chkPrint.TabIndex = 3
        Me.chkPrint.Text = "Print"
        Me.chkPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrint.UseVisualStyleBackColor = True
        Me.chkPrint.Value = False
        Me.chkPrint.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkPrint.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkView
        '
        Me.chkView.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.chkView.AutoSize = True
        Me.chkView.BackColor = System.Drawing.Color.Transparent
        Me.chkView.BorderColor = System.Drawing.Color.Transparent
        Me.chkView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkView.ForeColor = System.Drawing.Color.Black
        Me.chkView.Location = New System.Drawing.Point(38, 24)
        Me.chkView.Name = "chkView"
        Me.chkView.Padding = New System.Windows.Forms.Padding(1)
        Me.chkView.ReadOnly = False
        Me.chkView.Size = New System.Drawing.Size(51, 19)
        Me.chkView.TabIndex = 2
        Me.chkView.Text = "View"
        Me.chkView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkView.UseVisualStyleBackColor = True
        Me.chkView.Value = False
        Me.chkView.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkView.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdHelp
        '
        Me.CmdHelp.Location = New System.Drawing.Point(389, 532)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.CmdHelp.TabIndex = 9
        Me.CmdHelp.Text = "?"
        Me.CmdHelp.UseVisualStyleBackColor = True
        Me.CmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(230, 532)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 8
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrintPreview
        '
        Me.cmdPrintPreview.Location = New System.Drawing.Point(111, 532)
        Me.cmdPrintPreview.Name = "cmdPrintPreview"
        Me.cmdPrintPreview.Size = New System.Drawing.Size(105, 23)
        Me.cmdPrintPreview.TabIndex = 7
        Me.cmdPrintPreview.Text = "Print Preview"
        Me.cmdPrintPreview.UseVisualStyleBackColor = True
        Me.cmdPrintPreview.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrintPreview.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStaff
        '
        Me.lblStaff.BackColor = System.Drawing.Color.Transparent
        Me.lblStaff.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStaff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaff.ForeColor = System.Drawing.Color.Navy
        Me.lblStaff.Location = New System.Drawing.Point(148, 486)
        Me.lblStaff.Name = "lblStaff"
        Me.lblStaff.Size = New System.Drawing.Size(245, 21)
        Me.lblStaff.TabIndex = 203
        Me.lblStaff.Tag = Nothing
        Me.lblStaff.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblStaff.Value = "Staff Name"
        Me.lblStaff.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.AutoSize = True
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(50, 466)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(159, 13)
        Me.IsoLabel4.TabIndex = 202
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Staff ID (blank for all staff)"
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtStaffID
        '
        Me.txtStaffID.BackColor = System.Drawing.Color.White
        Me.txtStaffID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStaffID.EmptyAsNull = True
        Me.txtStaffID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStaffID.Location = New System.Drawing.Point(215, 463)
        Me.txtStaffID.Name = "txtStaffID"
        Me.txtStaffID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStaffID.Size = New System.Drawing.Size(99, 18)
        Me.txtStaffID.TabIndex = 6
        Me.txtStaffID.Tag = Nothing
        Me.txtStaffID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdFindStaff
        '
        Me.cmdFindStaff.Image = CType(resources.GetObject("cmdFindStaff.Image"), System.Drawing.Image)
        Me.cmdFindStaff.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFindStaff.Location = New System.Drawing.Point(326, 460)
        Me.cmdFindStaff.Name = "cmdFindStaff"
        Me.cmdFindStaff.Size = New System.Drawing.Size(24, 23)
        Me.cmdFindStaff.TabIndex = 204
        Me.cmdFindStaff.UseVisualStyleBackColor = True
        Me.cmdFindStaff.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(39, 9)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(317, 24)
        Me.IsoLabel3.TabIndex = 135
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IsoLabel3.Value = "Audit Trail Report"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel5
        '
        Me.IsoLabel5.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel5.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel5.Location = New System.Drawing.Point(39, 59)
        Me.IsoLabel5.Name = "IsoLabel5"
        Me.IsoLabel5.Size = New System.Drawing.Size(302, 20)
        Me.IsoLabel5.TabIndex = 140
        Me.IsoLabel5.Tag = Nothing
        Me.IsoLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel5.Value = "Audit trail detail for the following date range:"
        Me.IsoLabel5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoButton1
        '
        Me.IsoButton1.Location = New System.Drawing.Point(111, 532)
        Me.IsoButton1.Name = "IsoButton1"
        Me.IsoButton1.Size = New System.Drawing.Size(105, 23)
        Me.IsoButton1.TabIndex = 7
        Me.IsoButton1.Text = "Print Preview"
        Me.IsoButton1.UseVisualStyleBackColor = True
        Me.IsoButton1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoButton1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoButton2
        '
        Me.IsoButton2.Location = New System.Drawing.Point(230, 532)
        Me.IsoButton2.Name = "IsoButton2"
        Me.IsoButton2.Size = New System.Drawing.Size(105, 23)
        Me.IsoButton2.TabIndex = 8
        Me.IsoButton2.Text = "Close"
        Me.IsoButton2.UseVisualStyleBackColor = True
        Me.IsoButton2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoButton2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoButton3
        '
        Me.IsoButton3.Location = New System.Drawing.Point(389, 532)
        Me.IsoButton3.Name = "IsoButton3"
        Me.IsoButton3.Size = New System.Drawing.Size(28, 23)
        Me.IsoButton3.TabIndex = 9
        Me.IsoButton3.Text = "?"
        Me.IsoButton3.UseVisualStyleBackColor = True
        Me.IsoButton3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoButton3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel6
        '
        Me.IsoLabel6.AutoSize = True
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(50, 466)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(159, 13)
        Me.IsoLabel6.TabIndex = 202
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel6.Value = "Staff ID (blank for all staff)"
        Me.IsoLabel6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'rptAuditTrail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(447, 571)
        Me.Controls.Add(Me.cmdFindStaff)
        Me.Controls.Add(Me.lblStaff)
        Me.Controls.Add(Me.IsoLabel6)
        Me.Controls.Add(Me.IsoLabel4)
        Me.Controls.Add(Me.txtStaffID)
        Me.Controls.Add(Me.IsoButton3)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.IsoButton2)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.IsoButton1)
        Me.Controls.Add(Me.cmdPrintPreview)
        Me.Controls.Add(Me.fmeAuditTypes)
        Me.Controls.Add(Me.chkDescSort)
        Me.Controls.Add(Me.fmePatients)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.cmbTable)
        Me.Controls.Add(Me.IsoLabel5)
        Me.Controls.Add(Me.lblSpecificTask)
        Me.Controls.Add(Me.dtEndDate)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.dtStartDate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.lblReportTitle)
        Me.Name = "rptAuditTrail"
        Me.Text = "Audit Trail Report"
        CType(Me.lblReportTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSpecificTask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmePatients.ResumeLayout(False)
        Me.fmePatients.PerformLayout()
        CType(Me.chkDescSort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmeAuditTypes.ResumeLayout(False)
        Me.fmeAuditTypes.PerformLayout()
        CType(Me.chkCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrintPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStaff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStaffID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdFindStaff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoButton1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoButton2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoButton3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
