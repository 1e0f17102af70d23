Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNNMMedAllergyDetails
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
    Friend WithEvents lblUpdatedOn As ISOLabel
    Friend WithEvents lblUpdatedBy As ISOLabel
    Friend WithEvents lblUpdatedOnLbl As ISOLabel
    Friend WithEvents lblUpdatedByLbl As ISOLabel
    Friend WithEvents cmdSaveAndClose As ISOButton
    Friend WithEvents cmdHelp As ISOButton
    Friend WithEvents lblHeader As ISOLabel
    Friend WithEvents cmbReaction As ISOComboBox
    Friend WithEvents Label5 As ISOLabel
    Friend WithEvents Label4 As ISOLabel
    Friend WithEvents Label3 As ISOLabel
    Friend WithEvents cmbMedication As ISOComboBox
    Friend WithEvents Label1 As ISOLabel
    Friend WithEvents cmdCancel As ISOButton
    Friend WithEvents cmdSaveAndNew As ISOButton
    Friend WithEvents Label2 As ISOLabel
    Friend WithEvents cmbSeverity As ISOComboBox
    Public WithEvents dtOnsetDate As ISODateEdit
    Public WithEvents dtInactiveDate As ISODateEdit

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblUpdatedOn = New ISOLabel
        Me.lblUpdatedBy = New ISOLabel
        Me.lblUpdatedOnLbl = New ISOLabel
        Me.lblUpdatedByLbl = New ISOLabel
        Me.cmdSaveAndClose = New ISOButton
        Me.cmdHelp = New ISOButton
        Me.lblHeader = New ISOLabel
        Me.cmbReaction = New ISOComboBox
        Me.Label5 = New ISOLabel
        Me.Label4 = New ISOLabel
        Me.Label3 = New ISOLabel
        Me.cmbMedication = New ISOComboBox
        Me.Label1 = New ISOLabel
        Me.cmdCancel = New ISOButton
        Me.cmdSaveAndNew = New ISOButton
        Me.Label2 = New ISOLabel
        Me.cmbSeverity = New ISOComboBox
        Me.dtOnsetDate = New ISODateEdit
        Me.dtInactiveDate = New ISODateEdit
        DirectCast(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.cmbReaction, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.cmbMedication, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.cmdSaveAndNew, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.cmbSeverity, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.dtOnsetDate, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.dtInactiveDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(378, 249)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
        Me.lblUpdatedOn.TabIndex = 125
        Me.lblUpdatedOn.Tag = Nothing
        Me.lblUpdatedOn.Value = "date"
        Me.lblUpdatedOn.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedBy
        '
        Me.lblUpdatedBy.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblUpdatedBy.AutoSize = True
        Me.lblUpdatedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedBy.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedBy.Location = New System.Drawing.Point(263, 249)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
        Me.lblUpdatedBy.TabIndex = 124
        Me.lblUpdatedBy.Tag = Nothing
        Me.lblUpdatedBy.Value = "userid"
        Me.lblUpdatedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOnLbl
        '
        Me.lblUpdatedOnLbl.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblUpdatedOnLbl.AutoSize = True
        Me.lblUpdatedOnLbl.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOnLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOnLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOnLbl.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(347, 249)
        Me.lblUpdatedOnLbl.Name = "lblUpdatedOnLbl"
        Me.lblUpdatedOnLbl.Size = New System.Drawing.Size(27, 13)
        Me.lblUpdatedOnLbl.TabIndex = 123
        Me.lblUpdatedOnLbl.Tag = Nothing
        Me.lblUpdatedOnLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUpdatedOnLbl.Value = "On:"
        Me.lblUpdatedOnLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedOnLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedByLbl
        '
        Me.lblUpdatedByLbl.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblUpdatedByLbl.AutoSize = True
        Me.lblUpdatedByLbl.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedByLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedByLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedByLbl.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedByLbl.Location = New System.Drawing.Point(161, 249)
        Me.lblUpdatedByLbl.Name = "lblUpdatedByLbl"
        Me.lblUpdatedByLbl.Size = New System.Drawing.Size(109, 13)
        Me.lblUpdatedByLbl.TabIndex = 122
        Me.lblUpdatedByLbl.Tag = Nothing
        Me.lblUpdatedByLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblUpdatedByLbl.Value = "Last Updated By: "
        Me.lblUpdatedByLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedByLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(232, 277)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(109, 23)
        Me.cmdSaveAndClose.TabIndex = 6
        Me.cmdSaveAndClose.Text = "Save And Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(520, 277)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 8
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(56, 1)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(498, 25)
        Me.lblHeader.TabIndex = 121
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblHeader.Value = "Medication Allergy Detail"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbReaction
        '
        Me.cmbReaction.AllowSpinLoop = False
        Me.cmbReaction.BackColor = System.Drawing.Color.Cyan
        Me.cmbReaction.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbReaction.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbReaction.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbReaction.GapHeight = 0
        Me.cmbReaction.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbReaction.ItemsDisplayMember = ""
        Me.cmbReaction.ItemsValueMember = ""
        Me.cmbReaction.Location = New System.Drawing.Point(220, 87)
        Me.cmbReaction.Name = "cmbReaction"
        Me.cmbReaction.Size = New System.Drawing.Size(201, 18)
        Me.cmbReaction.TabIndex = 1
        Me.cmbReaction.Tag = Nothing
        Me.cmbReaction.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(323, 181)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 116
        Me.Label5.Tag = Nothing
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Value = "Inactive Date:"
        Me.Label5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(94, 181)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 114
        Me.Label4.Tag = Nothing
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label4.Value = "Onset Date:"
        Me.Label4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(161, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 110
        Me.Label3.Tag = Nothing
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Value = "Severity:"
        Me.Label3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbMedication
        '
        Me.cmbMedication.AllowSpinLoop = False
        Me.cmbMedication.BackColor = System.Drawing.Color.Cyan
        Me.cmbMedication.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbMedication.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbMedication.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbMedication.GapHeight = 0
        Me.cmbMedication.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbMedication.ItemsDisplayMember = ""
        Me.cmbMedication.ItemsValueMember = ""
        Me.cmbMedication.Location = New System.Drawing.Point(220, 60)
        Me.cmbMedication.Name = "cmbMedication"
        Me.cmbMedication.Size = New System.Drawing.Size(201, 18)
        Me.cmbMedication.TabIndex = 0
        Me.cmbMedication.Tag = Nothing
        Me.cmbMedication.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(145, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 105
        Me.Label1.Tag = Nothing
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Value = "Medication:"
        Me.Label1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(349, 277)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(109, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel And Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndNew
        '
        Me.cmdSaveAndNew.Location = New System.Drawing.Point(115, 277)
        Me.cmdSaveAndNew.Name = "cmdSaveAndNew"
        Me.cmdSaveAndNew.Size = New System.Drawing.Size(109, 23)
        Me.cmdSaveAndNew.TabIndex = 5
        Me.cmdSaveAndNew.Text = "Save And New"
        Me.cmdSaveAndNew.UseVisualStyleBackColor = True
        Me.cmdSaveAndNew.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndNew.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(156, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 126
        Me.Label2.Tag = Nothing
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Value = "Reaction:"
        Me.Label2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbSeverity
        '
        Me.cmbSeverity.AllowSpinLoop = False
        Me.cmbSeverity.BackColor = System.Drawing.Color.Cyan
        Me.cmbSeverity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbSeverity.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbSeverity.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbSeverity.GapHeight = 0
        Me.cmbSeverity.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbSeverity.ItemsDisplayMember = ""
        Me.cmbSeverity.ItemsValueMember = ""
        Me.cmbSeverity.Location = New System.Drawing.Point(220, 114)
        Me.cmbSeverity.Name = "cmbSeverity"
        Me.cmbSeverity.Size = New System.Drawing.Size(201, 18)
        Me.cmbSeverity.TabIndex = 2
        Me.cmbSeverity.Tag = Nothing
        Me.cmbSeverity.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtOnsetDate
        '
        Me.dtOnsetDate.AllowSpinLoop = False
        Me.dtOnsetDate.BackColor = System.Drawing.Color.White
        Me.dtOnsetDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtOnsetDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtOnsetDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtOnsetDate.Calendar.ShowClearButton = False
        Me.dtOnsetDate.Calendar.ShowTodayButton = False
        Me.dtOnsetDate.Calendar.ShowTodayCircle = False
        Me.dtOnsetDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtOnsetDate.CustomFormat = "MM/dd/yy"
        Me.dtOnsetDate.DateTimeInput = False
        Me.dtOnsetDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtOnsetDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtOnsetDate.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtOnsetDate.DisplayFormat.NullText = "__/__/__"
        Me.dtOnsetDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtOnsetDate.EditFormat.EmptyAsNull = False
        Me.dtOnsetDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtOnsetDate.EditFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.TrimStart Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtOnsetDate.EditFormat.NullText = "__/__/__"
        Me.dtOnsetDate.EditMask = "m#/d#/##"
        Me.dtOnsetDate.EmptyAsNull = True
        Me.dtOnsetDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtOnsetDate.ErrorInfo.ShowErrorMessage = False
        Me.dtOnsetDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtOnsetDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtOnsetDate.Location = New System.Drawing.Point(171, 178)
        Me.dtOnsetDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtOnsetDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtOnsetDate.Name = "dtOnsetDate"
        Me.dtOnsetDate.NullText = "__/__/__"
        Me.dtOnsetDate.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) Or C1.Win.C1Input.ParseInfoInheritFlags.CustomFormat) Or C1.Win.C1Input.ParseInfoInheritFlags.ErrorMessage) Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtOnsetDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtOnsetDate.Size = New System.Drawing.Size(92, 18)
        Me.dtOnsetDate.TabIndex = 3
        Me.dtOnsetDate.Tag = Nothing
        Me.dtOnsetDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtInactiveDate
        '
        Me.dtInactiveDate.AllowSpinLoop = False
        Me.dtInactiveDate.BackColor = System.Drawing.Color.White
        Me.dtInactiveDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtInactiveDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtInactiveDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtInactiveDate.Calendar.ShowClearButton = False
        Me.dtInactiveDate.Calendar.ShowTodayButton = False
        Me.dtInactiveDate.Calendar.ShowTodayCircle = False
        Me.dtInactiveDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtInactiveDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtInactiveDate.CustomFormat = "MM/dd/yy"
        Me.dtInactiveDate.DateTimeInput = False
        Me.dtInactiveDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtInactiveDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtInactiveDate.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtInactiveDate.DisplayFormat.NullText = "__/__/__"
        Me.dtInactiveDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtInactiveDate.EditFormat.EmptyAsNull = False
        Me.dtInactiveDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtInactiveDate.EditFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.TrimStart Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtInactiveDate.EditFormat.NullText = "__/__/__"
        Me.dtInactiveDate.EditMask = "m#/d#/##"
        Me.dtInactiveDate.EmptyAsNull = True
        Me.dtInactiveDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtInactiveDate.ErrorInfo.ShowErrorMessage = False
        Me.dtInactiveDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtInactiveDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtInactiveDate.Location = New System.Drawing.Point(413, 178)
        Me.dtInactiveDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtInactiveDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtInactiveDate.Name = "dtInactiveDate"
        Me.dtInactiveDate.NullText = "__/__/__"
        Me.dtInactiveDate.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) Or C1.Win.C1Input.ParseInfoInheritFlags.CustomFormat) Or C1.Win.C1Input.ParseInfoInheritFlags.ErrorMessage) Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtInactiveDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtInactiveDate.Size = New System.Drawing.Size(92, 18)
        Me.dtInactiveDate.TabIndex = 4
        Me.dtInactiveDate.Tag = Nothing
        Me.dtInactiveDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmNNMMedAllergyDetails
        '
        Me.AcceptButton = Me.cmdSaveAndClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = My.Resources.Resources.Notes_BG_with_Bars
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(567, 337)
        Me.Controls.Add(Me.dtInactiveDate)
        Me.Controls.Add(Me.dtOnsetDate)
        Me.Controls.Add(Me.cmbSeverity)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.lblUpdatedOnLbl)
        Me.Controls.Add(Me.lblUpdatedByLbl)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.cmbReaction)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbMedication)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSaveAndNew)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNNMMedAllergyDetails"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Medication Allergy Detail"
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbReaction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMedication, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSeverity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtOnsetDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtInactiveDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
