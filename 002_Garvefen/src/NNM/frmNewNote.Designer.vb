Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewNote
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewNote))
        Me.tmNoteTime = New Garvefen.NNM.ISOTimeEdit()
        Me.dtNoteDate = New Garvefen.NNM.ISODateEdit()
        Me.lblDateTime = New Garvefen.ISOLabel()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.tmClinicalTime = New Garvefen.NNM.ISOTimeEdit()
        Me.dtClinicalDate = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.tmClinicalEndTime = New Garvefen.NNM.ISOTimeEdit()
        Me.dtClinicalEndDate = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.cmbNoteType = New Garvefen.NNM.ISOComboBox()
        Me.IsoLabel5 = New Garvefen.ISOLabel()
        Me.lblRevisionLabel = New Garvefen.ISOLabel()
        Me.IsoLabel7 = New Garvefen.ISOLabel()
        Me.cmbCopy = New Garvefen.NNM.ISOComboBox()
        Me.lblWrittenBy = New Garvefen.ISOLabel()
        Me.lblRevisionNum = New Garvefen.ISOLabel()
        Me.txtStaffID = New Garvefen.ISOTextBox()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.cmdOK = New Garvefen.ISOButton()
        Me.cmdCopyFrom = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdS1 = New Garvefen.ISOButton()
        Me.cmdS2 = New Garvefen.ISOButton()
        Me.cmdFindPhyID = New Garvefen.ISOButton()
        Me.lblStaff = New Garvefen.ISOLabel()
        CType(Me.tmNoteTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtNoteDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDateTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmClinicalTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtClinicalDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmClinicalEndTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtClinicalEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNoteType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRevisionLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWrittenBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRevisionNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStaffID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCopyFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdS1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFindPhyID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStaff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmNoteTime
        '
        Me.tmNoteTime.AllowSpinLoop = False
        Me.tmNoteTime.BackColor = System.Drawing.Color.Cyan
        Me.tmNoteTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmNoteTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmNoteTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmNoteTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmNoteTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmNoteTime.CustomFormat = "HH:mm"
        Me.tmNoteTime.DateTimeInput = False
        Me.tmNoteTime.DisplayFormat.EmptyAsNull = False
        Me.tmNoteTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmNoteTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmNoteTime.DisplayFormat.NullText = "__:__"
        Me.tmNoteTime.EditFormat.EmptyAsNull = False
        Me.tmNoteTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmNoteTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmNoteTime.EditFormat.NullText = "__:__"
        Me.tmNoteTime.EditMask = "Z0:M0"
        Me.tmNoteTime.EmptyAsNull = True
        Me.tmNoteTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmNoteTime.ErrorInfo.ShowErrorMessage = False
        Me.tmNoteTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmNoteTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmNoteTime.Location = New System.Drawing.Point(313, 13)
        Me.tmNoteTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmNoteTime.Name = "tmNoteTime"
        Me.tmNoteTime.NullText = "__:__"
        Me.tmNoteTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmNoteTime.Size = New System.Drawing.Size(56, 18)
        Me.tmNoteTime.TabIndex = 2
        Me.tmNoteTime.Tag = Nothing
        Me.tmNoteTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.tmNoteTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtNoteDate
        '
        Me.dtNoteDate.AllowSpinLoop = False
        Me.dtNoteDate.BackColor = System.Drawing.Color.Cyan
        Me.dtNoteDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtNoteDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtNoteDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtNoteDate.Calendar.ShowClearButton = False
        Me.dtNoteDate.Calendar.ShowTodayButton = False
        Me.dtNoteDate.Calendar.ShowTodayCircle = False
        Me.dtNoteDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtNoteDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtNoteDate.CustomFormat = "MM/dd/yy"
        Me.dtNoteDate.DateTimeInput = False
        Me.dtNoteDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtNoteDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtNoteDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtNoteDate.DisplayFormat.NullText = "__/__/__"
        Me.dtNoteDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtNoteDate.EditFormat.EmptyAsNull = False
        Me.dtNoteDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtNoteDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtNoteDate.EditFormat.NullText = "__/__/__"
        Me.dtNoteDate.EditMask = "m#/d#/##"
        Me.dtNoteDate.EmptyAsNull = True
        Me.dtNoteDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtNoteDate.ErrorInfo.ShowErrorMessage = False
        Me.dtNoteDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtNoteDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtNoteDate.Location = New System.Drawing.Point(197, 12)
        Me.dtNoteDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtNoteDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtNoteDate.Name = "dtNoteDate"
        Me.dtNoteDate.NullText = "__/__/__"
        Me.dtNoteDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtNoteDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtNoteDate.Size = New System.Drawing.Size(92, 18)
        Me.dtNoteDate.TabIndex = 1
        Me.dtNoteDate.Tag = Nothing
        Me.dtNoteDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblDateTime
        '
        Me.lblDateTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTime.Location = New System.Drawing.Point(68, 13)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(114, 23)
        Me.lblDateTime.TabIndex = 86
        Me.lblDateTime.Tag = Nothing
        Me.lblDateTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblDateTime.Value = "Note Date/Time:"
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.Location = New System.Drawing.Point(52, 42)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(130, 37)
        Me.IsoLabel2.TabIndex = 89
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.IsoLabel2.Value = "Start of Timeframe for Clinical Data:"
        '
        'tmClinicalTime
        '
        Me.tmClinicalTime.AllowSpinLoop = False
        Me.tmClinicalTime.BackColor = System.Drawing.Color.Cyan
        Me.tmClinicalTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmClinicalTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmClinicalTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmClinicalTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmClinicalTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmClinicalTime.CustomFormat = "HH:mm"
        Me.tmClinicalTime.DateTimeInput = False
        Me.tmClinicalTime.DisplayFormat.EmptyAsNull = False
        Me.tmClinicalTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmClinicalTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmClinicalTime.DisplayFormat.NullText = "__:__"
        Me.tmClinicalTime.EditFormat.EmptyAsNull = False
        Me.tmClinicalTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmClinicalTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmClinicalTime.EditFormat.NullText = "__:__"
        Me.tmClinicalTime.EditMask = "Z0:M0"
        Me.tmClinicalTime.EmptyAsNull = True
        Me.tmClinicalTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmClinicalTime.ErrorInfo.ShowErrorMessage = False
        Me.tmClinicalTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmClinicalTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmClinicalTime.Location = New System.Drawing.Point(313, 50)
        Me.tmClinicalTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmClinicalTime.Name = "tmClinicalTime"
        Me.tmClinicalTime.NullText = "__:__"
        Me.tmClinicalTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmClinicalTime.Size = New System.Drawing.Size(56, 18)
        Me.tmClinicalTime.TabIndex = 4
        Me.tmClinicalTime.Tag = Nothing
        Me.tmClinicalTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.tmClinicalTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtClinicalDate
        '
        Me.dtClinicalDate.AllowSpinLoop = False
        Me.dtClinicalDate.BackColor = System.Drawing.Color.Cyan
        Me.dtClinicalDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtClinicalDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtClinicalDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtClinicalDate.Calendar.ShowClearButton = False
        Me.dtClinicalDate.Calendar.ShowTodayButton = False
        Me.dtClinicalDate.Calendar.ShowTodayCircle = False
        Me.dtClinicalDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtClinicalDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtClinicalDate.CustomFormat = "MM/dd/yy"
        Me.dtClinicalDate.DateTimeInput = False
        Me.dtClinicalDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtClinicalDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtClinicalDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtClinicalDate.DisplayFormat.NullText = "__/__/__"
        Me.dtClinicalDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtClinicalDate.EditFormat.EmptyAsNull = False
        Me.dtClinicalDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtClinicalDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtClinicalDate.EditFormat.NullText = "__/__/__"
        Me.dtClinicalDate.EditMask = "m#/d#/##"
        Me.dtClinicalDate.EmptyAsNull = True
        Me.dtClinicalDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtClinicalDate.ErrorInfo.ShowErrorMessage = False
        Me.dtClinicalDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtClinicalDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtClinicalDate.Location = New System.Drawing.Point(197, 50)
        Me.dtClinicalDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtClinicalDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtClinicalDate.Name = "dtClinicalDate"
        Me.dtClinicalDate.NullText = "__/__/__"
        Me.dtClinicalDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtClinicalDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtClinicalDate.Size = New System.Drawing.Size(92, 18)
        Me.dtClinicalDate.TabIndex = 3
        Me.dtClinicalDate.Tag = Nothing
        Me.dtClinicalDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.Location = New System.Drawing.Point(52, 89)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(130, 37)
        Me.IsoLabel3.TabIndex = 92
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.IsoLabel3.Value = "End of Timeframe for Clinical Data:"
        '
        'tmClinicalEndTime
        '
        Me.tmClinicalEndTime.AllowSpinLoop = False
        Me.tmClinicalEndTime.BackColor = System.Drawing.Color.Cyan
        Me.tmClinicalEndTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmClinicalEndTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmClinicalEndTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmClinicalEndTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmClinicalEndTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmClinicalEndTime.CustomFormat = "HH:mm"
        Me.tmClinicalEndTime.DateTimeInput = False
        Me.tmClinicalEndTime.DisplayFormat.EmptyAsNull = False
        Me.tmClinicalEndTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmClinicalEndTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmClinicalEndTime.DisplayFormat.NullText = "__:__"
        Me.tmClinicalEndTime.EditFormat.EmptyAsNull = False
        Me.tmClinicalEndTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmClinicalEndTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmClinicalEndTime.EditFormat.NullText = "__:__"
        Me.tmClinicalEndTime.EditMask = "Z0:M0"
        Me.tmClinicalEndTime.EmptyAsNull = True
        Me.tmClinicalEndTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmClinicalEndTime.ErrorInfo.ShowErrorMessage = False
        Me.tmClinicalEndTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmClinicalEndTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmClinicalEndTime.Location = New System.Drawing.Point(313, 97)
        Me.tmClinicalEndTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmClinicalEndTime.Name = "tmClinicalEndTime"
        Me.tmClinicalEndTime.NullText = "__:__"
        Me.tmClinicalEndTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmClinicalEndTime.Size = New System.Drawing.Size(56, 18)
        Me.tmClinicalEndTime.TabIndex = 8
        Me.tmClinicalEndTime.Tag = Nothing
        Me.tmClinicalEndTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.tmClinicalEndTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtClinicalEndDate
        '
        Me.dtClinicalEndDate.AllowSpinLoop = False
        Me.dtClinicalEndDate.BackColor = System.Drawing.Color.Cyan
        Me.dtClinicalEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtClinicalEndDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtClinicalEndDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtClinicalEndDate.Calendar.ShowClearButton = False
        Me.dtClinicalEndDate.Calendar.ShowTodayButton = False
        Me.dtClinicalEndDate.Calendar.ShowTodayCircle = False
        Me.dtClinicalEndDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtClinicalEndDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtClinicalEndDate.CustomFormat = "MM/dd/yy"
        Me.dtClinicalEndDate.DateTimeInput = False
        Me.dtClinicalEndDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtClinicalEndDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtClinicalEndDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtClinicalEndDate.DisplayFormat.NullText = "__/__/__"
        Me.dtClinicalEndDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtClinicalEndDate.EditFormat.EmptyAsNull = False
        Me.dtClinicalEndDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtClinicalEndDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtClinicalEndDate.EditFormat.NullText = "__/__/__"
        Me.dtClinicalEndDate.EditMask = "m#/d#/##"
        Me.dtClinicalEndDate.EmptyAsNull = True
        Me.dtClinicalEndDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtClinicalEndDate.ErrorInfo.ShowErrorMessage = False
        Me.dtClinicalEndDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtClinicalEndDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtClinicalEndDate.Location = New System.Drawing.Point(197, 97)
        Me.dtClinicalEndDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtClinicalEndDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtClinicalEndDate.Name = "dtClinicalEndDate"
        Me.dtClinicalEndDate.NullText = "__/__/__"
        Me.dtClinicalEndDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtClinicalEndDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtClinicalEndDate.Size = New System.Drawing.Size(92, 18)
        Me.dtClinicalEndDate.TabIndex = 7
        Me.dtClinicalEndDate.Tag = Nothing
        Me.dtClinicalEndDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.Location = New System.Drawing.Point(68, 141)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(114, 23)
        Me.IsoLabel4.TabIndex = 93
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.IsoLabel4.Value = "Note Type:"
        '
        'cmbNoteType
        '
        Me.cmbNoteType.AllowSpinLoop = False
        Me.cmbNoteType.BackColor = System.Drawing.Color.Cyan
        Me.cmbNoteType.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbNoteType.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbNoteType.GapHeight = 0
        Me.cmbNoteType.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbNoteType.ItemsDisplayMember = "NoteTypeDescription"
        Me.cmbNoteType.ItemsValueMember = "NoteTypeID"
        Me.cmbNoteType.Location = New System.Drawing.Point(197, 138)
        Me.cmbNoteType.Name = "cmbNoteType"
        Me.cmbNoteType.Size = New System.Drawing.Size(200, 18)
        Me.cmbNoteType.TabIndex = 9
        Me.cmbNoteType.Tag = Nothing
        Me.cmbNoteType.TextDetached = True
        '
        'IsoLabel5
        '
        Me.IsoLabel5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel5.Location = New System.Drawing.Point(68, 187)
        Me.IsoLabel5.Name = "IsoLabel5"
        Me.IsoLabel5.Size = New System.Drawing.Size(114, 23)
        Me.IsoLabel5.TabIndex = 158
        Me.IsoLabel5.Tag = Nothing
        Me.IsoLabel5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.IsoLabel5.Value = "Written  By:"
        '
        'lblRevisionLabel
        '
        Me.lblRevisionLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblRevisionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRevisionLabel.Location = New System.Drawing.Point(327, 187)
        Me.lblRevisionLabel.Name = "lblRevisionLabel"
        Me.lblRevisionLabel.Size = New System.Drawing.Size(114, 23)
        Me.lblRevisionLabel.TabIndex = 159
        Me.lblRevisionLabel.Tag = Nothing
        Me.lblRevisionLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblRevisionLabel.Value = "Revision #:"
        '
        'IsoLabel7
        '
        Me.IsoLabel7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel7.Location = New System.Drawing.Point(68, 221)
        Me.IsoLabel7.Name = "IsoLabel7"
        Me.IsoLabel7.Size = New System.Drawing.Size(114, 23)
        Me.IsoLabel7.TabIndex = 160
        Me.IsoLabel7.Tag = Nothing
        Me.IsoLabel7.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.IsoLabel7.Value = "Written For:"
        '
        'cmbCopy
        '
        Me.cmbCopy.AllowSpinLoop = False
        Me.cmbCopy.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbCopy.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbCopy.GapHeight = 0
        Me.cmbCopy.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbCopy.ItemsDisplayMember = "MyDescription"
        Me.cmbCopy.ItemsValueMember = "PatientNoteID"
        Me.cmbCopy.Location = New System.Drawing.Point(125, 273)
        Me.cmbCopy.Name = "cmbCopy"
        Me.cmbCopy.Size = New System.Drawing.Size(381, 18)
        Me.cmbCopy.TabIndex = 12
        Me.cmbCopy.Tag = Nothing
        Me.cmbCopy.TextDetached = True
        '
        'lblWrittenBy
        '
        Me.lblWrittenBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblWrittenBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWrittenBy.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.lblWrittenBy.Location = New System.Drawing.Point(197, 187)
        Me.lblWrittenBy.Name = "lblWrittenBy"
        Me.lblWrittenBy.Size = New System.Drawing.Size(114, 23)
        Me.lblWrittenBy.TabIndex = 162
        Me.lblWrittenBy.Tag = Nothing
        Me.lblWrittenBy.Value = "Staff ID"
        '
        'lblRevisionNum
        '
        Me.lblRevisionNum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblRevisionNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRevisionNum.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.lblRevisionNum.Location = New System.Drawing.Point(447, 187)
        Me.lblRevisionNum.Name = "lblRevisionNum"
        Me.lblRevisionNum.Size = New System.Drawing.Size(114, 23)
        Me.lblRevisionNum.TabIndex = 163
        Me.lblRevisionNum.Tag = Nothing
        Me.lblRevisionNum.Value = "Number"
        '
        'txtStaffID
        '
        Me.txtStaffID.BackColor = System.Drawing.Color.Cyan
        Me.txtStaffID.Location = New System.Drawing.Point(189, 221)
        Me.txtStaffID.Name = "txtStaffID"
        Me.txtStaffID.Size = New System.Drawing.Size(100, 18)
        Me.txtStaffID.TabIndex = 10
        Me.txtStaffID.Tag = Nothing
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(292, 321)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(131, 23)
        Me.cmdCancel.TabIndex = 14
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(98, 321)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(131, 23)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "Create New  (no copy)"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdOK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCopyFrom
        '
        Me.cmdCopyFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCopyFrom.Location = New System.Drawing.Point(34, 271)
        Me.cmdCopyFrom.Name = "cmdCopyFrom"
        Me.cmdCopyFrom.Size = New System.Drawing.Size(83, 23)
        Me.cmdCopyFrom.TabIndex = 11
        Me.cmdCopyFrom.Text = "Copy From:"
        Me.cmdCopyFrom.UseVisualStyleBackColor = True
        Me.cmdCopyFrom.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCopyFrom.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(515, 321)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 15
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdS1
        '
        Me.cmdS1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdS1.Location = New System.Drawing.Point(407, 47)
        Me.cmdS1.Name = "cmdS1"
        Me.cmdS1.Size = New System.Drawing.Size(45, 23)
        Me.cmdS1.TabIndex = 5
        Me.cmdS1.Text = "S1"
        Me.cmdS1.UseVisualStyleBackColor = True
        Me.cmdS1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdS1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdS2
        '
        Me.cmdS2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdS2.Location = New System.Drawing.Point(479, 47)
        Me.cmdS2.Name = "cmdS2"
        Me.cmdS2.Size = New System.Drawing.Size(45, 23)
        Me.cmdS2.TabIndex = 6
        Me.cmdS2.Text = "S2"
        Me.cmdS2.UseVisualStyleBackColor = True
        Me.cmdS2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdS2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdFindPhyID
        '
        Me.cmdFindPhyID.Image = CType(resources.GetObject("cmdFindPhyID.Image"), System.Drawing.Image)
        Me.cmdFindPhyID.Location = New System.Drawing.Point(295, 216)
        Me.cmdFindPhyID.Name = "cmdFindPhyID"
        Me.cmdFindPhyID.Size = New System.Drawing.Size(24, 23)
        Me.cmdFindPhyID.TabIndex = 171
        Me.cmdFindPhyID.TabStop = False
        Me.cmdFindPhyID.UseVisualStyleBackColor = True
        Me.cmdFindPhyID.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdFindPhyID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStaff
        '
        Me.lblStaff.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStaff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaff.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.lblStaff.Location = New System.Drawing.Point(125, 247)
        Me.lblStaff.Name = "lblStaff"
        Me.lblStaff.Size = New System.Drawing.Size(218, 23)
        Me.lblStaff.TabIndex = 172
        Me.lblStaff.Tag = Nothing
        Me.lblStaff.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblStaff.Value = "Staff ID"
        '
        'frmNewNote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 356)
        Me.Controls.Add(Me.lblStaff)
        Me.Controls.Add(Me.cmdFindPhyID)
        Me.Controls.Add(Me.cmdS2)
        Me.Controls.Add(Me.cmdS1)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCopyFrom)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtStaffID)
        Me.Controls.Add(Me.lblRevisionNum)
        Me.Controls.Add(Me.lblWrittenBy)
        Me.Controls.Add(Me.cmbCopy)
        Me.Controls.Add(Me.IsoLabel7)
        Me.Controls.Add(Me.lblRevisionLabel)
        Me.Controls.Add(Me.IsoLabel5)
        Me.Controls.Add(Me.cmbNoteType)
        Me.Controls.Add(Me.IsoLabel4)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.tmClinicalEndTime)
        Me.Controls.Add(Me.dtClinicalEndDate)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.tmClinicalTime)
        Me.Controls.Add(Me.dtClinicalDate)
        Me.Controls.Add(Me.lblDateTime)
        Me.Controls.Add(Me.tmNoteTime)
        Me.Controls.Add(Me.dtNoteDate)
        Me.Name = "frmNewNote"
        Me.Text = "New Note"
        CType(Me.tmNoteTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtNoteDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDateTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmClinicalTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtClinicalDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmClinicalEndTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtClinicalEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNoteType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRevisionLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWrittenBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRevisionNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStaffID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCopyFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdS1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdFindPhyID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStaff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents tmNoteTime As Garvefen.NNM.ISOTimeEdit
    Public WithEvents dtNoteDate As Garvefen.NNM.ISODateEdit
    Friend WithEvents lblDateTime As Garvefen.ISOLabel
    Friend WithEvents IsoLabel2 As Garvefen.ISOLabel
    Public WithEvents tmClinicalTime As Garvefen.NNM.ISOTimeEdit
    Public WithEvents dtClinicalDate As Garvefen.NNM.ISODateEdit
    Friend WithEvents IsoLabel3 As Garvefen.ISOLabel
    Public WithEvents tmClinicalEndTime As Garvefen.NNM.ISOTimeEdit
    Public WithEvents dtClinicalEndDate As Garvefen.NNM.ISODateEdit
    Friend WithEvents IsoLabel4 As Garvefen.ISOLabel
    Friend WithEvents cmbNoteType As Garvefen.NNM.ISOComboBox
    Friend WithEvents IsoLabel5 As Garvefen.ISOLabel
    Friend WithEvents lblRevisionLabel As Garvefen.ISOLabel
    Friend WithEvents IsoLabel7 As Garvefen.ISOLabel
    Friend WithEvents cmbCopy As Garvefen.NNM.ISOComboBox
    Friend WithEvents lblWrittenBy As Garvefen.ISOLabel
    Friend WithEvents lblRevisionNum As Garvefen.ISOLabel
    Friend WithEvents txtStaffID As Garvefen.ISOTextBox
    Public WithEvents cmdCancel As Garvefen.ISOButton
    Public WithEvents cmdOK As Garvefen.ISOButton
    Public WithEvents cmdCopyFrom As Garvefen.ISOButton
    Protected WithEvents cmdHelp As Garvefen.ISOButton
    Public WithEvents cmdS1 As Garvefen.ISOButton
    Public WithEvents cmdS2 As Garvefen.ISOButton
    Public WithEvents cmdFindPhyID As Garvefen.ISOButton
    Friend WithEvents lblStaff As Garvefen.ISOLabel
End Class
End Namespace
