Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoControlEvents
    Inherits Global.Garvefen.NNM.frmNNMStandardExam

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfoControlEvents))
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.Label10 = New Garvefen.ISOLabel()
        Me.cmbControlEvent = New Garvefen.NNM.ISOComboBox()
        Me.gbAmendmentRequest = New System.Windows.Forms.GroupBox()
        Me.lblStatusDeterminedBy = New Garvefen.ISOLabel()
        Me.tmStatusTime = New Garvefen.NNM.ISOTimeEdit()
        Me.IsoLabel7 = New Garvefen.ISOLabel()
        Me.dtStatusDate = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel6 = New Garvefen.ISOLabel()
        Me.cmdFind = New Garvefen.ISOButton()
        Me.txtStatusDetBy = New Garvefen.ISOTextBox()
        Me.IsoLabel5 = New Garvefen.ISOLabel()
        Me.txtReqBy = New Garvefen.ISOTextBox()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.txtAmendmentText = New Garvefen.ISOTextBox()
        Me.IsoLabel10 = New Garvefen.ISOLabel()
        Me.cmbStatus = New Garvefen.NNM.ISOComboBox()
        Me.Label5 = New Garvefen.ISOLabel()
        Me.txtComments = New Garvefen.ISOTextBox()
        Me.Label7 = New Garvefen.ISOLabel()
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
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbControlEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbAmendmentRequest.SuspendLayout()
        CType(Me.lblStatusDeterminedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmStatusTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtStatusDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFind, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStatusDetBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReqBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmendmentText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(250, 527)
        Me.cmdEdit.TabIndex = 23
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(326, 527)
        Me.cmdDelete.TabIndex = 24
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(402, 527)
        Me.cmdSave.TabIndex = 25
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(665, 527)
        Me.cmdClose.TabIndex = 28
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(589, 527)
        Me.cmdCancel.TabIndex = 27
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(478, 527)
        Me.cmdSaveAndClose.TabIndex = 26
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(174, 527)
        Me.cmdNew.TabIndex = 22
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.Location = New System.Drawing.Point(518, 496)
        '
        'lblUpdatedBy
        '
        Me.lblUpdatedBy.Location = New System.Drawing.Point(411, 496)
        '
        'lblUpdatedOnLbl
        '
        Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(495, 496)
        '
        'lblUpdatedByLbl
        '
        Me.lblUpdatedByLbl.Location = New System.Drawing.Point(309, 496)
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(845, 527)
        Me.cmdHelp.TabIndex = 29
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(576, 76)
        Me.cmdPrevious.TabIndex = 4
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(576, 106)
        Me.cmdNext.TabIndex = 5
        '
        'tmStartTime
        '
        Me.tmStartTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmStartTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmStartTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmStartTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmStartTime.DisplayFormat.EmptyAsNull = false
        Me.tmStartTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.DisplayFormat.NullText = "__:__"
        Me.tmStartTime.EditFormat.EmptyAsNull = false
        Me.tmStartTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.EditFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.EditFormat.NullText = "__:__"
        Me.tmStartTime.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.SetValueOnError
        Me.tmStartTime.ErrorInfo.ShowErrorMessage = false
        Me.tmStartTime.Location = New System.Drawing.Point(440, 107)
        Me.tmStartTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, true, "012", false, false), New C1.Win.C1Input.CustomPlaceholder("M"c, true, "012345", false, false), New C1.Win.C1Input.CustomPlaceholder("Z"c, true, "012", false, false), New C1.Win.C1Input.CustomPlaceholder("M"c, true, "012345", false, false), New C1.Win.C1Input.CustomPlaceholder("Z"c, true, "012", false, false), New C1.Win.C1Input.CustomPlaceholder("M"c, true, "012345", false, false), New C1.Win.C1Input.CustomPlaceholder("Z"c, true, "012", false, false), New C1.Win.C1Input.CustomPlaceholder("M"c, true, "012345", false, false), New C1.Win.C1Input.CustomPlaceholder("Z"c, true, "012", false, false), New C1.Win.C1Input.CustomPlaceholder("M"c, true, "012345", false, false), New C1.Win.C1Input.CustomPlaceholder("Z"c, true, "012", false, false), New C1.Win.C1Input.CustomPlaceholder("M"c, true, "012345", false, false), New C1.Win.C1Input.CustomPlaceholder("Z"c, true, "012", false, false), New C1.Win.C1Input.CustomPlaceholder("M"c, true, "012345", false, false), New C1.Win.C1Input.CustomPlaceholder("Z"c, true, "012", false, false), New C1.Win.C1Input.CustomPlaceholder("M"c, true, "012345", false, false), New C1.Win.C1Input.CustomPlaceholder("Z"c, true, "012", false, false), New C1.Win.C1Input.CustomPlaceholder("M"c, true, "012345", false, false), New C1.Win.C1Input.CustomPlaceholder("Z"c, true, "012", false, false), New C1.Win.C1Input.CustomPlaceholder("M"c, true, "012345", false, false), New C1.Win.C1Input.CustomPlaceholder("Z"c, true, "012", false, false), New C1.Win.C1Input.CustomPlaceholder("M"c, true, "012345", false, false)})
        Me.tmStartTime.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmStartTime.TabIndex = 3
        '
        'dtDate
        '
        Me.dtDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtDate.Calendar.ShowClearButton = false
        Me.dtDate.Calendar.ShowTodayButton = false
        Me.dtDate.Calendar.ShowTodayCircle = false
        Me.dtDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDate.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDate.DisplayFormat.NullText = "__/__/__"
        Me.dtDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtDate.EditFormat.EmptyAsNull = false
        Me.dtDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDate.EditFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.TrimStart Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDate.EditFormat.NullText = "__/__/__"
        Me.dtDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.SetValueOnError
        Me.dtDate.ErrorInfo.ShowErrorMessage = false
        Me.dtDate.Location = New System.Drawing.Point(440, 77)
        Me.dtDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, true, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, true, "01", false, false), New C1.Win.C1Input.CustomPlaceholder("d"c, true, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, true, "01", false, false), New C1.Win.C1Input.CustomPlaceholder("d"c, true, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, true, "01", false, false), New C1.Win.C1Input.CustomPlaceholder("d"c, true, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, true, "01", false, false), New C1.Win.C1Input.CustomPlaceholder("d"c, true, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, true, "01", false, false), New C1.Win.C1Input.CustomPlaceholder("d"c, true, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, true, "01", false, false), New C1.Win.C1Input.CustomPlaceholder("d"c, true, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, true, "01", false, false), New C1.Win.C1Input.CustomPlaceholder("d"c, true, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, true, "01", false, false), New C1.Win.C1Input.CustomPlaceholder("d"c, true, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, true, "01", false, false), New C1.Win.C1Input.CustomPlaceholder("d"c, true, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, true, "01", false, false), New C1.Win.C1Input.CustomPlaceholder("d"c, true, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, true, "01", false, false)})
        Me.dtDate.MaskInfo.Inherit = C1.Win.C1Input.MaskInfoInheritFlags.EmptyAsNull
        Me.dtDate.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true), New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true)})
        Me.dtDate.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(400, 110)
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(400, 80)
        '
        'lblHeader
        '
        Me.lblHeader.Location = New System.Drawing.Point(1, 653)
        '
        'cmdDiag
        '
        Me.cmdDiag.Location = New System.Drawing.Point(231, 76)
        '
        'cmdReminders
        '
        Me.cmdReminders.Location = New System.Drawing.Point(231, 106)
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(49, 36)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(813, 24)
        Me.IsoLabel1.TabIndex = 109
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IsoLabel1.Value = "Information Control Events"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(149, 145)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(163, 15)
        Me.Label10.TabIndex = 151
        Me.Label10.Tag = Nothing
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Value = "Information Control Event:"
        Me.Label10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbControlEvent
        '
        Me.cmbControlEvent.AllowSpinLoop = false
        Me.cmbControlEvent.BackColor = System.Drawing.Color.Cyan
        Me.cmbControlEvent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbControlEvent.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbControlEvent.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbControlEvent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbControlEvent.GapHeight = 0
        Me.cmbControlEvent.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbControlEvent.ItemsDisplayMember = ""
        Me.cmbControlEvent.ItemsValueMember = ""
        Me.cmbControlEvent.Location = New System.Drawing.Point(313, 143)
        Me.cmbControlEvent.Name = "cmbControlEvent"
        Me.cmbControlEvent.Size = New System.Drawing.Size(388, 18)
        Me.cmbControlEvent.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbControlEvent.TabIndex = 7
        Me.cmbControlEvent.Tag = Nothing
        Me.cmbControlEvent.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'gbAmendmentRequest
        '
        Me.gbAmendmentRequest.BackColor = System.Drawing.Color.Transparent
        Me.gbAmendmentRequest.Controls.Add(Me.lblStatusDeterminedBy)
        Me.gbAmendmentRequest.Controls.Add(Me.tmStatusTime)
        Me.gbAmendmentRequest.Controls.Add(Me.IsoLabel7)
        Me.gbAmendmentRequest.Controls.Add(Me.dtStatusDate)
        Me.gbAmendmentRequest.Controls.Add(Me.IsoLabel6)
        Me.gbAmendmentRequest.Controls.Add(Me.cmdFind)
        Me.gbAmendmentRequest.Controls.Add(Me.txtStatusDetBy)
        Me.gbAmendmentRequest.Controls.Add(Me.IsoLabel5)
        Me.gbAmendmentRequest.Controls.Add(Me.txtReqBy)
        Me.gbAmendmentRequest.Controls.Add(Me.IsoLabel4)
        Me.gbAmendmentRequest.Controls.Add(Me.txtAmendmentText)
        Me.gbAmendmentRequest.Controls.Add(Me.IsoLabel10)
        Me.gbAmendmentRequest.Controls.Add(Me.cmbStatus)
        Me.gbAmendmentRequest.Controls.Add(Me.Label5)
        Me.gbAmendmentRequest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbAmendmentRequest.Location = New System.Drawing.Point(76, 189)
        Me.gbAmendmentRequest.Name = "gbAmendmentRequest"
        Me.gbAmendmentRequest.Size = New System.Drawing.Size(736, 194)
        Me.gbAmendmentRequest.TabIndex = 8
        Me.gbAmendmentRequest.TabStop = False
        Me.gbAmendmentRequest.Text = "Amendment Request"
        '
        'lblStatusDeterminedBy
        '
        Me.lblStatusDeterminedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblStatusDeterminedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStatusDeterminedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusDeterminedBy.ForeColor = System.Drawing.Color.Navy
        Me.lblStatusDeterminedBy.Location = New System.Drawing.Point(514, 140)
        Me.lblStatusDeterminedBy.Name = "lblStatusDeterminedBy"
        Me.lblStatusDeterminedBy.Size = New System.Drawing.Size(128, 15)
        Me.lblStatusDeterminedBy.TabIndex = 140
        Me.lblStatusDeterminedBy.Tag = Nothing
        Me.lblStatusDeterminedBy.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblStatusDeterminedBy.Value = "Status By Label"
        Me.lblStatusDeterminedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tmStatusTime
        '
        Me.tmStatusTime.AllowSpinLoop = false
        Me.tmStatusTime.BackColor = System.Drawing.Color.White
        Me.tmStatusTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmStatusTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmStatusTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmStatusTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmStatusTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmStatusTime.CustomFormat = "HH:mm"
        Me.tmStatusTime.DateTimeInput = false
        Me.tmStatusTime.DisplayFormat.EmptyAsNull = false
        Me.tmStatusTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStatusTime.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStatusTime.DisplayFormat.NullText = "__:__"
        Me.tmStatusTime.EditFormat.EmptyAsNull = false
        Me.tmStatusTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStatusTime.EditFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStatusTime.EditFormat.NullText = "__:__"
        Me.tmStatusTime.EditMask = "Z0:M0"
        Me.tmStatusTime.EmptyAsNull = true
        Me.tmStatusTime.ErrorInfo.CanLoseFocus = true
        Me.tmStatusTime.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.SetValueOnError
        Me.tmStatusTime.ErrorInfo.ShowErrorMessage = false
        Me.tmStatusTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmStatusTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStatusTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmStatusTime.Location = New System.Drawing.Point(502, 161)
        Me.tmStatusTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, true, "012", false, false), New C1.Win.C1Input.CustomPlaceholder("M"c, true, "012345", false, false)})
        Me.tmStatusTime.Name = "tmStatusTime"
        Me.tmStatusTime.NullText = "__:__"
        Me.tmStatusTime.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmStatusTime.Size = New System.Drawing.Size(56, 18)
        Me.tmStatusTime.TabIndex = 19
        Me.tmStatusTime.Tag = Nothing
        Me.tmStatusTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.tmStatusTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel7
        '
        Me.IsoLabel7.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel7.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel7.Location = New System.Drawing.Point(381, 164)
        Me.IsoLabel7.Name = "IsoLabel7"
        Me.IsoLabel7.Size = New System.Drawing.Size(120, 13)
        Me.IsoLabel7.TabIndex = 139
        Me.IsoLabel7.Tag = Nothing
        Me.IsoLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel7.Value = "Status DeterminedTime:"
        Me.IsoLabel7.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel7.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtStatusDate
        '
        Me.dtStatusDate.AllowSpinLoop = false
        Me.dtStatusDate.BackColor = System.Drawing.Color.White
        Me.dtStatusDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtStatusDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtStatusDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtStatusDate.Calendar.ShowClearButton = false
        Me.dtStatusDate.Calendar.ShowTodayButton = false
        Me.dtStatusDate.Calendar.ShowTodayCircle = false
        Me.dtStatusDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.dtStatusDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtStatusDate.CustomFormat = "MM/dd/yy"
        Me.dtStatusDate.DateTimeInput = false
        Me.dtStatusDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtStatusDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStatusDate.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStatusDate.DisplayFormat.NullText = "__/__/__"
        Me.dtStatusDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtStatusDate.EditFormat.EmptyAsNull = false
        Me.dtStatusDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStatusDate.EditFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.TrimStart Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStatusDate.EditFormat.NullText = "__/__/__"
        Me.dtStatusDate.EditMask = "m#/d#/##"
        Me.dtStatusDate.EmptyAsNull = true
        Me.dtStatusDate.ErrorInfo.CanLoseFocus = true
        Me.dtStatusDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.SetValueOnError
        Me.dtStatusDate.ErrorInfo.ShowErrorMessage = false
        Me.dtStatusDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtStatusDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStatusDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtStatusDate.Location = New System.Drawing.Point(237, 161)
        Me.dtStatusDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, true, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, true, "01", false, false)})
        Me.dtStatusDate.MaskInfo.Inherit = C1.Win.C1Input.MaskInfoInheritFlags.EmptyAsNull
        Me.dtStatusDate.Name = "dtStatusDate"
        Me.dtStatusDate.NullText = "__/__/__"
        Me.dtStatusDate.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtStatusDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true)})
        Me.dtStatusDate.Size = New System.Drawing.Size(92, 18)
        Me.dtStatusDate.TabIndex = 17
        Me.dtStatusDate.Tag = Nothing
        Me.dtStatusDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel6
        '
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(112, 164)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(123, 13)
        Me.IsoLabel6.TabIndex = 137
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel6.Value = "Status Determined Date:"
        Me.IsoLabel6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdFind
        '
        Me.cmdFind.Image = CType(resources.GetObject("cmdFind.Image"),System.Drawing.Image)
        Me.cmdFind.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFind.Location = New System.Drawing.Point(639, 114)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(24, 23)
        Me.cmdFind.TabIndex = 16
        Me.cmdFind.UseVisualStyleBackColor = true
        Me.cmdFind.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtStatusDetBy
        '
        Me.txtStatusDetBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtStatusDetBy.BackColor = System.Drawing.Color.White
        Me.txtStatusDetBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStatusDetBy.EmptyAsNull = true
        Me.txtStatusDetBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatusDetBy.Location = New System.Drawing.Point(514, 116)
        Me.txtStatusDetBy.Name = "txtStatusDetBy"
        Me.txtStatusDetBy.ReadOnly = true
        Me.txtStatusDetBy.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStatusDetBy.Size = New System.Drawing.Size(119, 18)
        Me.txtStatusDetBy.TabIndex = 15
        Me.txtStatusDetBy.Tag = Nothing
        Me.txtStatusDetBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel5
        '
        Me.IsoLabel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.IsoLabel5.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel5.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel5.Location = New System.Drawing.Point(396, 118)
        Me.IsoLabel5.Name = "IsoLabel5"
        Me.IsoLabel5.Size = New System.Drawing.Size(117, 14)
        Me.IsoLabel5.TabIndex = 113
        Me.IsoLabel5.Tag = Nothing
        Me.IsoLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel5.Value = "Status Determined By:"
        Me.IsoLabel5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtReqBy
        '
        Me.txtReqBy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtReqBy.BackColor = System.Drawing.Color.Cyan
        Me.txtReqBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReqBy.EmptyAsNull = true
        Me.txtReqBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReqBy.Location = New System.Drawing.Point(92, 116)
        Me.txtReqBy.Name = "txtReqBy"
        Me.txtReqBy.ReadOnly = true
        Me.txtReqBy.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtReqBy.Size = New System.Drawing.Size(108, 18)
        Me.txtReqBy.TabIndex = 11
        Me.txtReqBy.Tag = Nothing
        Me.txtReqBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(5, 118)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(86, 14)
        Me.IsoLabel4.TabIndex = 111
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Requested By:"
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAmendmentText
        '
        Me.txtAmendmentText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtAmendmentText.BackColor = System.Drawing.Color.Cyan
        Me.txtAmendmentText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAmendmentText.EmptyAsNull = true
        Me.txtAmendmentText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmendmentText.Location = New System.Drawing.Point(102, 19)
        Me.txtAmendmentText.Multiline = true
        Me.txtAmendmentText.Name = "txtAmendmentText"
        Me.txtAmendmentText.ReadOnly = true
        Me.txtAmendmentText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAmendmentText.Size = New System.Drawing.Size(585, 83)
        Me.txtAmendmentText.TabIndex = 9
        Me.txtAmendmentText.Tag = Nothing
        Me.txtAmendmentText.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel10
        '
        Me.IsoLabel10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.IsoLabel10.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel10.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel10.Location = New System.Drawing.Point(32, 21)
        Me.IsoLabel10.Name = "IsoLabel10"
        Me.IsoLabel10.Size = New System.Drawing.Size(69, 32)
        Me.IsoLabel10.TabIndex = 109
        Me.IsoLabel10.Tag = Nothing
        Me.IsoLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel10.Value = "Amendment "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Text:"
        Me.IsoLabel10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbStatus
        '
        Me.cmbStatus.AllowSpinLoop = false
        Me.cmbStatus.BackColor = System.Drawing.Color.Cyan
        Me.cmbStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbStatus.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbStatus.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStatus.GapHeight = 0
        Me.cmbStatus.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbStatus.Items.Add("")
        Me.cmbStatus.Items.Add("Pending")
        Me.cmbStatus.Items.Add("Accepted")
        Me.cmbStatus.Items.Add("Denied")
        Me.cmbStatus.ItemsDisplayMember = ""
        Me.cmbStatus.ItemsValueMember = ""
        Me.cmbStatus.Location = New System.Drawing.Point(261, 116)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(115, 18)
        Me.cmbStatus.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStatus.TabIndex = 13
        Me.cmbStatus.Tag = Nothing
        Me.cmbStatus.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(206, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Tag = Nothing
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Value = "Status:"
        Me.Label5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtComments
        '
        Me.txtComments.BackColor = System.Drawing.Color.White
        Me.txtComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComments.Location = New System.Drawing.Point(250, 401)
        Me.txtComments.Multiline = true
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Size = New System.Drawing.Size(440, 83)
        Me.txtComments.TabIndex = 21
        Me.txtComments.Tag = Nothing
        Me.txtComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(161, 403)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(87, 26)
        Me.Label7.TabIndex = 154
        Me.Label7.Tag = Nothing
        Me.Label7.Value = "Event Detail/ "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"     Comment:"
        '
        'frmInfoControlEvents
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"),System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(880, 565)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.gbAmendmentRequest)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmbControlEvent)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Name = "frmInfoControlEvents"
        Me.Text = "Information Control Events"
        Me.Controls.SetChildIndex(Me.IsoLabel1, 0)
        Me.Controls.SetChildIndex(Me.cmbControlEvent, 0)
        Me.Controls.SetChildIndex(Me.Label10, 0)
        Me.Controls.SetChildIndex(Me.gbAmendmentRequest, 0)
        Me.Controls.SetChildIndex(Me.Label7, 0)
        Me.Controls.SetChildIndex(Me.txtComments, 0)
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
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbControlEvent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbAmendmentRequest.ResumeLayout(false)
        CType(Me.lblStatusDeterminedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmStatusTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtStatusDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdFind, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStatusDetBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReqBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmendmentText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Public WithEvents IsoLabel1 As Garvefen.ISOLabel
    Public WithEvents Label10 As Garvefen.ISOLabel
    Public WithEvents cmbControlEvent As Garvefen.NNM.ISOComboBox
    Public WithEvents gbAmendmentRequest As System.Windows.Forms.GroupBox
    Friend WithEvents txtAmendmentText As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel10 As Garvefen.ISOLabel
    Public WithEvents cmbStatus As Garvefen.NNM.ISOComboBox
    Public WithEvents Label5 As Garvefen.ISOLabel
    Friend WithEvents txtStatusDetBy As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel5 As Garvefen.ISOLabel
    Friend WithEvents txtReqBy As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel4 As Garvefen.ISOLabel
    Public WithEvents cmdFind As Garvefen.ISOButton
    Public WithEvents dtStatusDate As Garvefen.NNM.ISODateEdit
    Public WithEvents IsoLabel6 As Garvefen.ISOLabel
    Public WithEvents tmStatusTime As Garvefen.NNM.ISOTimeEdit
    Public WithEvents IsoLabel7 As Garvefen.ISOLabel
    Public WithEvents txtComments As Garvefen.ISOTextBox
    Public WithEvents Label7 As Garvefen.ISOLabel
    Public WithEvents lblStatusDeterminedBy As Garvefen.ISOLabel
End Class
End Namespace
