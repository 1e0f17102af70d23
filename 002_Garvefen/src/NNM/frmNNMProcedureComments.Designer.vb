Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNNMProcedureComments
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNNMProcedureComments))
    Me.cmdDelete = New ISOButton()
    Me.cmdSaveAndClose = New ISOButton()
    Me.cmdHelp = New ISOButton()
    Me.cmdCancel = New ISOButton()
    Me.cmdSave = New ISOButton()
    Me.lblHeader = New ISOLabel()
    Me.txtProcedureComments = New ISOTextBox()
    Me.cmdGenerateText = New ISOButton()
    Me.cmdMaintainText = New ISOButton()
    Me.tmStartTime = New ISOTimeEdit()
    Me.dtDate = New ISODateEdit()
    Me.Label2 = New ISOLabel()
    Me.Label3 = New ISOLabel()
    Me.lblUpdatedOn = New ISOLabel()
    Me.lblUpdatedBy = New ISOLabel()
    Me.lblUpdatedOnLbl = New ISOLabel()
    Me.lblUpdatedByLbl = New ISOLabel()
    Me.lblStaff = New ISOLabel()
    Me.IsoLabel4 = New ISOLabel()
    Me.cmdFind = New ISOButton()
    Me.txtStaffID = New ISOTextBox()
    Me.cmdDiag = New ISOButton()
    CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtProcedureComments, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdGenerateText, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdMaintainText, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dtDate, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblStaff, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdFind, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtStaffID, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdDiag, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmdDelete
    '
    Me.cmdDelete.Location = New System.Drawing.Point(286, 497)
    Me.cmdDelete.Name = "cmdDelete"
    Me.cmdDelete.Size = New System.Drawing.Size(109, 23)
    Me.cmdDelete.TabIndex = 114
    Me.cmdDelete.Text = "Delete"
    Me.cmdDelete.UseVisualStyleBackColor = True
    Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdSaveAndClose
    '
    Me.cmdSaveAndClose.Location = New System.Drawing.Point(400, 497)
    Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
    Me.cmdSaveAndClose.Size = New System.Drawing.Size(109, 23)
    Me.cmdSaveAndClose.TabIndex = 4
    Me.cmdSaveAndClose.Text = "Save and Close"
    Me.cmdSaveAndClose.UseVisualStyleBackColor = True
    Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdHelp
    '
    Me.cmdHelp.Location = New System.Drawing.Point(819, 497)
    Me.cmdHelp.Name = "cmdHelp"
    Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
    Me.cmdHelp.TabIndex = 113
    Me.cmdHelp.Text = "?"
    Me.cmdHelp.UseVisualStyleBackColor = True
    Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdCancel
    '
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.Location = New System.Drawing.Point(518, 497)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(109, 23)
    Me.cmdCancel.TabIndex = 112
    Me.cmdCancel.Text = "Cancel and Close"
    Me.cmdCancel.UseVisualStyleBackColor = True
    Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdSave
    '
    Me.cmdSave.Location = New System.Drawing.Point(171, 497)
    Me.cmdSave.Name = "cmdSave"
    Me.cmdSave.Size = New System.Drawing.Size(109, 23)
    Me.cmdSave.TabIndex = 110
    Me.cmdSave.Text = "Save"
    Me.cmdSave.UseVisualStyleBackColor = True
    Me.cmdSave.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdSave.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'lblHeader
    '
    Me.lblHeader.BackColor = System.Drawing.Color.Transparent
    Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblHeader.ForeColor = System.Drawing.Color.Black
    Me.lblHeader.Location = New System.Drawing.Point(81, 9)
    Me.lblHeader.Name = "lblHeader"
    Me.lblHeader.Size = New System.Drawing.Size(723, 24)
    Me.lblHeader.TabIndex = 109
    Me.lblHeader.Tag = Nothing
    Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.lblHeader.Value = "Procedure Comments"
    Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'txtProcedureComments
    '
    Me.txtProcedureComments.AcceptsReturn = True
    Me.txtProcedureComments.BackColor = System.Drawing.Color.White
    Me.txtProcedureComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtProcedureComments.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtProcedureComments.Location = New System.Drawing.Point(81, 151)
    Me.txtProcedureComments.Multiline = True
    Me.txtProcedureComments.Name = "txtProcedureComments"
    Me.txtProcedureComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtProcedureComments.Size = New System.Drawing.Size(766, 255)
    Me.txtProcedureComments.TabIndex = 3
    Me.txtProcedureComments.Tag = Nothing
    Me.txtProcedureComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdGenerateText
    '
    Me.cmdGenerateText.Location = New System.Drawing.Point(297, 456)
    Me.cmdGenerateText.Name = "cmdGenerateText"
    Me.cmdGenerateText.Size = New System.Drawing.Size(264, 23)
    Me.cmdGenerateText.TabIndex = 116
    Me.cmdGenerateText.Text = "Generate Text Using Standard Text"
    Me.cmdGenerateText.UseVisualStyleBackColor = True
    Me.cmdGenerateText.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdGenerateText.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdMaintainText
    '
    Me.cmdMaintainText.Location = New System.Drawing.Point(738, 423)
    Me.cmdMaintainText.Name = "cmdMaintainText"
    Me.cmdMaintainText.Size = New System.Drawing.Size(109, 46)
    Me.cmdMaintainText.TabIndex = 117
    Me.cmdMaintainText.Text = "Maintain Your" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Personal Text for" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This Procedure"
    Me.cmdMaintainText.UseVisualStyleBackColor = True
    Me.cmdMaintainText.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdMaintainText.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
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
    Me.tmStartTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
    Me.tmStartTime.ErrorInfo.ShowErrorMessage = False
    Me.tmStartTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
    Me.tmStartTime.ImagePadding = New System.Windows.Forms.Padding(0)
    Me.tmStartTime.Location = New System.Drawing.Point(563, 69)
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
    'dtDate
    '
    Me.dtDate.AllowSpinLoop = False
    Me.dtDate.BackColor = System.Drawing.Color.Cyan
    Me.dtDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.dtDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
    Me.dtDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
    Me.dtDate.Calendar.ShowClearButton = False
    Me.dtDate.Calendar.ShowTodayButton = False
    Me.dtDate.Calendar.ShowTodayCircle = False
    Me.dtDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.dtDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.dtDate.CustomFormat = "MM/dd/yy"
    Me.dtDate.DateTimeInput = False
    Me.dtDate.DisplayFormat.CustomFormat = "MM/dd/yy"
    Me.dtDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
    Me.dtDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
    Me.dtDate.DisplayFormat.NullText = "__/__/__"
    Me.dtDate.EditFormat.CustomFormat = "MM/dd/yy"
    Me.dtDate.EditFormat.EmptyAsNull = False
    Me.dtDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
    Me.dtDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
    Me.dtDate.EditFormat.NullText = "__/__/__"
    Me.dtDate.EditMask = "m#/d#/##"
    Me.dtDate.EmptyAsNull = True
    Me.dtDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
    Me.dtDate.ErrorInfo.ShowErrorMessage = False
    Me.dtDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
    Me.dtDate.ImagePadding = New System.Windows.Forms.Padding(0)
    Me.dtDate.Location = New System.Drawing.Point(392, 68)
    Me.dtDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
    Me.dtDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
    Me.dtDate.Name = "dtDate"
    Me.dtDate.NullText = "__/__/__"
    Me.dtDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
    Me.dtDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
    Me.dtDate.Size = New System.Drawing.Size(92, 18)
    Me.dtDate.TabIndex = 0
    Me.dtDate.Tag = Nothing
    Me.dtDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.Color.Transparent
    Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.ForeColor = System.Drawing.Color.Black
    Me.Label2.Location = New System.Drawing.Point(519, 71)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(38, 13)
    Me.Label2.TabIndex = 121
    Me.Label2.Tag = Nothing
    Me.Label2.Value = "Time:"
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
    Me.Label3.Location = New System.Drawing.Point(352, 71)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(38, 13)
    Me.Label3.TabIndex = 120
    Me.Label3.Tag = Nothing
    Me.Label3.Value = "Date:"
    Me.Label3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.Label3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'lblUpdatedOn
    '
    Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
    Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
    Me.lblUpdatedOn.Location = New System.Drawing.Point(495, 423)
    Me.lblUpdatedOn.Name = "lblUpdatedOn"
    Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
    Me.lblUpdatedOn.TabIndex = 125
    Me.lblUpdatedOn.Tag = Nothing
    Me.lblUpdatedOn.Value = "date"
    Me.lblUpdatedOn.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'lblUpdatedBy
    '
    Me.lblUpdatedBy.AutoSize = True
    Me.lblUpdatedBy.BackColor = System.Drawing.Color.Transparent
    Me.lblUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.lblUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblUpdatedBy.ForeColor = System.Drawing.Color.Blue
    Me.lblUpdatedBy.Location = New System.Drawing.Point(388, 423)
    Me.lblUpdatedBy.Name = "lblUpdatedBy"
    Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
    Me.lblUpdatedBy.TabIndex = 124
    Me.lblUpdatedBy.Tag = Nothing
    Me.lblUpdatedBy.Value = "userid"
    Me.lblUpdatedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'lblUpdatedOnLbl
    '
    Me.lblUpdatedOnLbl.AutoSize = True
    Me.lblUpdatedOnLbl.BackColor = System.Drawing.Color.Transparent
    Me.lblUpdatedOnLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.lblUpdatedOnLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblUpdatedOnLbl.ForeColor = System.Drawing.Color.Black
    Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(472, 423)
    Me.lblUpdatedOnLbl.Name = "lblUpdatedOnLbl"
    Me.lblUpdatedOnLbl.Size = New System.Drawing.Size(27, 13)
    Me.lblUpdatedOnLbl.TabIndex = 123
    Me.lblUpdatedOnLbl.Tag = Nothing
    Me.lblUpdatedOnLbl.Value = "On:"
    Me.lblUpdatedOnLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.lblUpdatedOnLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'lblUpdatedByLbl
    '
    Me.lblUpdatedByLbl.AutoSize = True
    Me.lblUpdatedByLbl.BackColor = System.Drawing.Color.Transparent
    Me.lblUpdatedByLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.lblUpdatedByLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblUpdatedByLbl.ForeColor = System.Drawing.Color.Black
    Me.lblUpdatedByLbl.Location = New System.Drawing.Point(286, 423)
    Me.lblUpdatedByLbl.Name = "lblUpdatedByLbl"
    Me.lblUpdatedByLbl.Size = New System.Drawing.Size(109, 13)
    Me.lblUpdatedByLbl.TabIndex = 122
    Me.lblUpdatedByLbl.Tag = Nothing
    Me.lblUpdatedByLbl.Value = "Last Updated By: "
    Me.lblUpdatedByLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.lblUpdatedByLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'lblStaff
    '
    Me.lblStaff.BackColor = System.Drawing.Color.Transparent
    Me.lblStaff.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.lblStaff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblStaff.ForeColor = System.Drawing.Color.Navy
    Me.lblStaff.Location = New System.Drawing.Point(418, 127)
    Me.lblStaff.Name = "lblStaff"
    Me.lblStaff.Size = New System.Drawing.Size(219, 21)
    Me.lblStaff.TabIndex = 146
    Me.lblStaff.Tag = Nothing
    Me.lblStaff.TextAlign = System.Drawing.ContentAlignment.TopCenter
    Me.lblStaff.Value = "Dr. Pat Sample"
    Me.lblStaff.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'IsoLabel4
    '
    Me.IsoLabel4.AutoSize = True
    Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
    Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
    Me.IsoLabel4.Location = New System.Drawing.Point(342, 107)
    Me.IsoLabel4.Name = "IsoLabel4"
    Me.IsoLabel4.Size = New System.Drawing.Size(124, 13)
    Me.IsoLabel4.TabIndex = 145
    Me.IsoLabel4.Tag = Nothing
    Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.IsoLabel4.Value = "Comments Noted By:"
    Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdFind
    '
    Me.cmdFind.Image = CType(resources.GetObject("cmdFind.Image"), System.Drawing.Image)
    Me.cmdFind.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.cmdFind.Location = New System.Drawing.Point(584, 102)
    Me.cmdFind.Name = "cmdFind"
    Me.cmdFind.Size = New System.Drawing.Size(24, 23)
    Me.cmdFind.TabIndex = 144
    Me.cmdFind.UseVisualStyleBackColor = True
    Me.cmdFind.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'txtStaffID
    '
    Me.txtStaffID.BackColor = System.Drawing.Color.Cyan
    Me.txtStaffID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtStaffID.EmptyAsNull = True
    Me.txtStaffID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtStaffID.Location = New System.Drawing.Point(472, 104)
    Me.txtStaffID.Name = "txtStaffID"
    Me.txtStaffID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtStaffID.Size = New System.Drawing.Size(110, 18)
    Me.txtStaffID.TabIndex = 2
    Me.txtStaffID.Tag = Nothing
    Me.txtStaffID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdDiag
    '
    Me.cmdDiag.Location = New System.Drawing.Point(171, 92)
    Me.cmdDiag.Name = "cmdDiag"
    Me.cmdDiag.Size = New System.Drawing.Size(133, 21)
    Me.cmdDiag.TabIndex = 147
    Me.cmdDiag.Text = "Diagnoses"
    Me.cmdDiag.UseVisualStyleBackColor = True
    Me.cmdDiag.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdDiag.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'frmNNMProcedureComments
    '
    Me.AcceptButton = Me.cmdSaveAndClose
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackgroundImage = My.Resources.Resources.Notes_BG_with_Bars_short
    Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.CancelButton = Me.cmdCancel
    Me.ClientSize = New System.Drawing.Size(876, 549)
    Me.Controls.Add(Me.cmdDiag)
    Me.Controls.Add(Me.lblStaff)
    Me.Controls.Add(Me.IsoLabel4)
    Me.Controls.Add(Me.cmdFind)
    Me.Controls.Add(Me.txtStaffID)
    Me.Controls.Add(Me.lblUpdatedOn)
    Me.Controls.Add(Me.lblUpdatedBy)
    Me.Controls.Add(Me.lblUpdatedOnLbl)
    Me.Controls.Add(Me.lblUpdatedByLbl)
    Me.Controls.Add(Me.tmStartTime)
    Me.Controls.Add(Me.dtDate)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.cmdMaintainText)
    Me.Controls.Add(Me.cmdGenerateText)
    Me.Controls.Add(Me.txtProcedureComments)
    Me.Controls.Add(Me.cmdDelete)
    Me.Controls.Add(Me.cmdSaveAndClose)
    Me.Controls.Add(Me.cmdHelp)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdSave)
    Me.Controls.Add(Me.lblHeader)
    Me.Margin = New System.Windows.Forms.Padding(2)
    Me.Name = "frmNNMProcedureComments"
    Me.Text = "Procedure Comments"
    CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtProcedureComments, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdGenerateText, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdMaintainText, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dtDate, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblStaff, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdFind, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtStaffID, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdDiag, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
    Public WithEvents lblHeader As ISOLabel
    Friend WithEvents cmdSaveAndClose As ISOButton
    Friend WithEvents cmdHelp As ISOButton
    Friend WithEvents cmdCancel As ISOButton
    Friend WithEvents cmdSave As ISOButton
    Friend WithEvents cmdDelete As ISOButton
    Public WithEvents txtProcedureComments As ISOTextBox
    Friend WithEvents cmdGenerateText As ISOButton
    Friend WithEvents cmdMaintainText As ISOButton
    Public WithEvents tmStartTime As ISOTimeEdit
    Public WithEvents dtDate As ISODateEdit
    Public WithEvents Label2 As ISOLabel
    Public WithEvents Label3 As ISOLabel
    Public WithEvents lblUpdatedOn As ISOLabel
    Public WithEvents lblUpdatedBy As ISOLabel
    Public WithEvents lblUpdatedOnLbl As ISOLabel
    Public WithEvents lblUpdatedByLbl As ISOLabel
    Public WithEvents lblStaff As ISOLabel
    Public WithEvents IsoLabel4 As ISOLabel
    Public WithEvents cmdFind As ISOButton
    Public WithEvents txtStaffID As ISOTextBox
    Friend WithEvents cmdDiag As ISOButton
End Class
End Namespace
