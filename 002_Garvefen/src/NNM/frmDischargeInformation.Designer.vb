Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDischargeInformation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDischargeInformation))
        Me.grpReferredBy = New System.Windows.Forms.GroupBox()
        Me.txtAdoptiveMotherPhone = New Garvefen.ISOTextBox()
        Me.IsoLabel17 = New Garvefen.ISOLabel()
        Me.txtAdoptiveMotherName = New Garvefen.ISOTextBox()
        Me.IsoLabel18 = New Garvefen.ISOLabel()
        Me.chkPermissionReceived = New Garvefen.ISOCheckbox()
        Me.chkPlaceForAdoption = New Garvefen.ISOCheckbox()
        Me.rbNA = New Garvefen.ISORadioButton()
        Me.rbclosed = New Garvefen.ISORadioButton()
        Me.rbOpen = New Garvefen.ISORadioButton()
        Me.lblRN = New Garvefen.ISOLabel()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.txtRNID = New Garvefen.ISOTextBox()
        Me.txtEstDischargeDate = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.cmdFindRN = New Garvefen.ISOButton()
        Me.cmdSaveAndClose = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.txtTreatmentPlan = New Garvefen.ISOTextBox()
        Me.IsoLabel60 = New Garvefen.ISOLabel()
        Me.lblUpdatedOn = New Garvefen.ISOLabel()
        Me.lblUpdatedBy = New Garvefen.ISOLabel()
        Me.lblUpdatedOnLbl = New Garvefen.ISOLabel()
        Me.lblUpdatedByLbl = New Garvefen.ISOLabel()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.IsoLabel7 = New Garvefen.ISOLabel()
        Me.IsoLabel6 = New Garvefen.ISOLabel()
        Me.txtAmount = New Garvefen.NNM.ISONumericTextBox()
        Me.txtFrequency = New Garvefen.ISOTextBox()
        Me.IsoLabel5 = New Garvefen.ISOLabel()
        Me.txtFormula = New Garvefen.ISOTextBox()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.chkTubeFeed = New Garvefen.ISOCheckbox()
        Me.chkBottleFeed = New Garvefen.ISOCheckbox()
        Me.chkBreastFeed = New Garvefen.ISOCheckbox()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.IsoLabel8 = New Garvefen.ISOLabel()
        Me.cmdReferrals = New Garvefen.ISOButton()
        Me.cmdMedications = New Garvefen.ISOButton()
        Me.cmdPediatrician = New Garvefen.ISOButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblDepartment = New Garvefen.ISOLabel()
        Me.cmbLHNAgency = New Garvefen.NNM.ISOComboBox()
        Me.chkFamilyInformed = New Garvefen.ISOCheckbox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtZip4 = New Garvefen.ISOTextBox()
        Me.txtZip5 = New Garvefen.ISOTextBox()
        Me.IsoLabel16 = New Garvefen.ISOLabel()
        Me.txtPhone = New Garvefen.ISOTextBox()
        Me.IsoLabel15 = New Garvefen.ISOLabel()
        Me.IsoLabel14 = New Garvefen.ISOLabel()
        Me.cmbState = New Garvefen.NNM.ISOComboBox()
        Me.IsoLabel13 = New Garvefen.ISOLabel()
        Me.cmbRelationship = New Garvefen.NNM.ISOComboBox()
        Me.txtCity = New Garvefen.ISOTextBox()
        Me.IsoLabel12 = New Garvefen.ISOLabel()
        Me.txtAddressLine2 = New Garvefen.ISOTextBox()
        Me.IsoLabel11 = New Garvefen.ISOLabel()
        Me.txtAddressLine1 = New Garvefen.ISOTextBox()
        Me.IsoLabel10 = New Garvefen.ISOLabel()
        Me.txtName = New Garvefen.ISOTextBox()
        Me.IsoLabel9 = New Garvefen.ISOLabel()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdDelete = New Garvefen.ISOButton()
        Me.grpReferredBy.SuspendLayout()
        CType(Me.txtAdoptiveMotherPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdoptiveMotherName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPermissionReceived, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPlaceForAdoption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRNID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEstDischargeDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFindRN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTreatmentPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFrequency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFormula, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTubeFeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBottleFeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBreastFeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReferrals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdMedications, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPediatrician, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.lblDepartment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLHNAgency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFamilyInformed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtZip4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZip5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbRelationship, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddressLine2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddressLine1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpReferredBy
        '
        Me.grpReferredBy.BackColor = System.Drawing.Color.Transparent
        Me.grpReferredBy.Controls.Add(Me.txtAdoptiveMotherPhone)
        Me.grpReferredBy.Controls.Add(Me.IsoLabel17)
        Me.grpReferredBy.Controls.Add(Me.txtAdoptiveMotherName)
        Me.grpReferredBy.Controls.Add(Me.IsoLabel18)
        Me.grpReferredBy.Controls.Add(Me.chkPermissionReceived)
        Me.grpReferredBy.Controls.Add(Me.chkPlaceForAdoption)
        Me.grpReferredBy.Controls.Add(Me.rbNA)
        Me.grpReferredBy.Controls.Add(Me.rbclosed)
        Me.grpReferredBy.Controls.Add(Me.rbOpen)
        Me.grpReferredBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpReferredBy.Location = New System.Drawing.Point(513, 323)
        Me.grpReferredBy.Name = "grpReferredBy"
        Me.grpReferredBy.Size = New System.Drawing.Size(396, 197)
        Me.grpReferredBy.TabIndex = 6
        Me.grpReferredBy.TabStop = False
        Me.grpReferredBy.Text = "Adoption"
        '
        'txtAdoptiveMotherPhone
        '
        Me.txtAdoptiveMotherPhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdoptiveMotherPhone.BackColor = System.Drawing.Color.White
        Me.txtAdoptiveMotherPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAdoptiveMotherPhone.EmptyAsNull = True
        Me.txtAdoptiveMotherPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdoptiveMotherPhone.Location = New System.Drawing.Point(148, 161)
        Me.txtAdoptiveMotherPhone.Name = "txtAdoptiveMotherPhone"
        Me.txtAdoptiveMotherPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAdoptiveMotherPhone.Size = New System.Drawing.Size(115, 18)
        Me.txtAdoptiveMotherPhone.TabIndex = 6
        Me.txtAdoptiveMotherPhone.Tag = Nothing
        Me.txtAdoptiveMotherPhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel17
        '
        Me.IsoLabel17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel17.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel17.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel17.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel17.Location = New System.Drawing.Point(22, 163)
        Me.IsoLabel17.Name = "IsoLabel17"
        Me.IsoLabel17.Size = New System.Drawing.Size(125, 14)
        Me.IsoLabel17.TabIndex = 240
        Me.IsoLabel17.Tag = Nothing
        Me.IsoLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel17.Value = "Adoptive Mother Phone:"
        Me.IsoLabel17.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel17.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAdoptiveMotherName
        '
        Me.txtAdoptiveMotherName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdoptiveMotherName.BackColor = System.Drawing.Color.White
        Me.txtAdoptiveMotherName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAdoptiveMotherName.EmptyAsNull = True
        Me.txtAdoptiveMotherName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdoptiveMotherName.Location = New System.Drawing.Point(146, 136)
        Me.txtAdoptiveMotherName.Name = "txtAdoptiveMotherName"
        Me.txtAdoptiveMotherName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAdoptiveMotherName.Size = New System.Drawing.Size(244, 18)
        Me.txtAdoptiveMotherName.TabIndex = 5
        Me.txtAdoptiveMotherName.Tag = Nothing
        Me.txtAdoptiveMotherName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel18
        '
        Me.IsoLabel18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel18.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel18.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel18.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel18.Location = New System.Drawing.Point(18, 138)
        Me.IsoLabel18.Name = "IsoLabel18"
        Me.IsoLabel18.Size = New System.Drawing.Size(129, 14)
        Me.IsoLabel18.TabIndex = 238
        Me.IsoLabel18.Tag = Nothing
        Me.IsoLabel18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel18.Value = "Adoptive Mother Name:"
        Me.IsoLabel18.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel18.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkPermissionReceived
        '
        Me.chkPermissionReceived.AutoSize = True
        Me.chkPermissionReceived.BackColor = System.Drawing.Color.Transparent
        Me.chkPermissionReceived.BorderColor = System.Drawing.Color.Transparent
        Me.chkPermissionReceived.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkPermissionReceived.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPermissionReceived.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPermissionReceived.ForeColor = System.Drawing.Color.Black
        Me.chkPermissionReceived.Location = New System.Drawing.Point(27, 94)
        Me.chkPermissionReceived.Name = "chkPermissionReceived"
        Me.chkPermissionReceived.Padding = New System.Windows.Forms.Padding(1)
        Me.chkPermissionReceived.ReadOnly = False
        Me.chkPermissionReceived.Size = New System.Drawing.Size(301, 19)
        Me.chkPermissionReceived.TabIndex = 4
        Me.chkPermissionReceived.Text = "Permission received from adoptive mother to publish name"
        Me.chkPermissionReceived.UseVisualStyleBackColor = True
        Me.chkPermissionReceived.Value = Nothing
        Me.chkPermissionReceived.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkPermissionReceived.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkPlaceForAdoption
        '
        Me.chkPlaceForAdoption.AutoSize = True
        Me.chkPlaceForAdoption.BackColor = System.Drawing.Color.Transparent
        Me.chkPlaceForAdoption.BorderColor = System.Drawing.Color.Transparent
        Me.chkPlaceForAdoption.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkPlaceForAdoption.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPlaceForAdoption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlaceForAdoption.ForeColor = System.Drawing.Color.Black
        Me.chkPlaceForAdoption.Location = New System.Drawing.Point(27, 35)
        Me.chkPlaceForAdoption.Name = "chkPlaceForAdoption"
        Me.chkPlaceForAdoption.Padding = New System.Windows.Forms.Padding(1)
        Me.chkPlaceForAdoption.ReadOnly = False
        Me.chkPlaceForAdoption.Size = New System.Drawing.Size(120, 19)
        Me.chkPlaceForAdoption.TabIndex = 0
        Me.chkPlaceForAdoption.Text = "Placed for adoption"
        Me.chkPlaceForAdoption.UseVisualStyleBackColor = True
        Me.chkPlaceForAdoption.Value = Nothing
        Me.chkPlaceForAdoption.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkPlaceForAdoption.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'rbNA
        '
        Me.rbNA.AutoSize = True
        Me.rbNA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNA.ForeColor = System.Drawing.Color.Black
        Me.rbNA.Location = New System.Drawing.Point(189, 62)
        Me.rbNA.Name = "rbNA"
        Me.rbNA.Size = New System.Drawing.Size(45, 17)
        Me.rbNA.TabIndex = 3
        Me.rbNA.TabStop = True
        Me.rbNA.Text = "N/A"
        '
        'rbclosed
        '
        Me.rbclosed.AutoSize = True
        Me.rbclosed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbclosed.ForeColor = System.Drawing.Color.Black
        Me.rbclosed.Location = New System.Drawing.Point(189, 44)
        Me.rbclosed.Name = "rbclosed"
        Me.rbclosed.Size = New System.Drawing.Size(57, 17)
        Me.rbclosed.TabIndex = 2
        Me.rbclosed.TabStop = True
        Me.rbclosed.Text = "Closed"
        '
        'rbOpen
        '
        Me.rbOpen.AutoSize = True
        Me.rbOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbOpen.ForeColor = System.Drawing.Color.Black
        Me.rbOpen.Location = New System.Drawing.Point(189, 26)
        Me.rbOpen.Name = "rbOpen"
        Me.rbOpen.Size = New System.Drawing.Size(51, 17)
        Me.rbOpen.TabIndex = 1
        Me.rbOpen.TabStop = True
        Me.rbOpen.Text = "Open"
        '
        'lblRN
        '
        Me.lblRN.BackColor = System.Drawing.Color.Transparent
        Me.lblRN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRN.ForeColor = System.Drawing.Color.Navy
        Me.lblRN.Location = New System.Drawing.Point(149, 75)
        Me.lblRN.Name = "lblRN"
        Me.lblRN.Size = New System.Drawing.Size(245, 21)
        Me.lblRN.TabIndex = 204
        Me.lblRN.Tag = Nothing
        Me.lblRN.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblRN.Value = "Nurse"
        Me.lblRN.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.AutoSize = True
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(58, 52)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(198, 13)
        Me.IsoLabel4.TabIndex = 203
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Our Registered Nurse Contact ID:"
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtRNID
        '
        Me.txtRNID.BackColor = System.Drawing.Color.White
        Me.txtRNID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRNID.EmptyAsNull = True
        Me.txtRNID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRNID.Location = New System.Drawing.Point(257, 49)
        Me.txtRNID.Name = "txtRNID"
        Me.txtRNID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRNID.Size = New System.Drawing.Size(99, 18)
        Me.txtRNID.TabIndex = 0
        Me.txtRNID.Tag = Nothing
        Me.txtRNID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtEstDischargeDate
        '
        Me.txtEstDischargeDate.AllowSpinLoop = False
        Me.txtEstDischargeDate.BackColor = System.Drawing.Color.White
        Me.txtEstDischargeDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEstDischargeDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.txtEstDischargeDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.txtEstDischargeDate.Calendar.ShowClearButton = False
        Me.txtEstDischargeDate.Calendar.ShowTodayButton = False
        Me.txtEstDischargeDate.Calendar.ShowTodayCircle = False
        Me.txtEstDischargeDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.txtEstDischargeDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtEstDischargeDate.CustomFormat = "MM/dd/yy"
        Me.txtEstDischargeDate.DateTimeInput = False
        Me.txtEstDischargeDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.txtEstDischargeDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtEstDischargeDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtEstDischargeDate.DisplayFormat.NullText = "__/__/__"
        Me.txtEstDischargeDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.txtEstDischargeDate.EditFormat.EmptyAsNull = False
        Me.txtEstDischargeDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtEstDischargeDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtEstDischargeDate.EditFormat.NullText = "__/__/__"
        Me.txtEstDischargeDate.EditMask = "m#/d#/##"
        Me.txtEstDischargeDate.EmptyAsNull = True
        Me.txtEstDischargeDate.ErrorInfo.CanLoseFocus = True
        Me.txtEstDischargeDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.txtEstDischargeDate.ErrorInfo.ShowErrorMessage = False
        Me.txtEstDischargeDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtEstDischargeDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtEstDischargeDate.Location = New System.Drawing.Point(257, 99)
        Me.txtEstDischargeDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.txtEstDischargeDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.txtEstDischargeDate.Name = "txtEstDischargeDate"
        Me.txtEstDischargeDate.NullText = "__/__/__"
        Me.txtEstDischargeDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtEstDischargeDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True)})
        Me.txtEstDischargeDate.Size = New System.Drawing.Size(92, 18)
        Me.txtEstDischargeDate.TabIndex = 1
        Me.txtEstDischargeDate.Tag = Nothing
        Me.txtEstDischargeDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(100, 101)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(158, 13)
        Me.IsoLabel3.TabIndex = 208
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Estimated Discharge Date:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdFindRN
        '
        Me.cmdFindRN.Image = CType(resources.GetObject("cmdFindRN.Image"), System.Drawing.Image)
        Me.cmdFindRN.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFindRN.Location = New System.Drawing.Point(361, 47)
        Me.cmdFindRN.Name = "cmdFindRN"
        Me.cmdFindRN.Size = New System.Drawing.Size(24, 23)
        Me.cmdFindRN.TabIndex = 202
        Me.cmdFindRN.UseVisualStyleBackColor = True
        Me.cmdFindRN.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(293, 577)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 7
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(823, 577)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 9
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtTreatmentPlan
        '
        Me.txtTreatmentPlan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTreatmentPlan.BackColor = System.Drawing.Color.White
        Me.txtTreatmentPlan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTreatmentPlan.EmptyAsNull = True
        Me.txtTreatmentPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTreatmentPlan.Location = New System.Drawing.Point(46, 267)
        Me.txtTreatmentPlan.MaxLength = 500
        Me.txtTreatmentPlan.Multiline = True
        Me.txtTreatmentPlan.Name = "txtTreatmentPlan"
        Me.txtTreatmentPlan.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTreatmentPlan.Size = New System.Drawing.Size(408, 88)
        Me.txtTreatmentPlan.TabIndex = 3
        Me.txtTreatmentPlan.Tag = Nothing
        Me.txtTreatmentPlan.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel60
        '
        Me.IsoLabel60.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel60.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel60.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel60.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel60.Location = New System.Drawing.Point(43, 250)
        Me.IsoLabel60.Name = "IsoLabel60"
        Me.IsoLabel60.Size = New System.Drawing.Size(363, 14)
        Me.IsoLabel60.TabIndex = 212
        Me.IsoLabel60.Tag = Nothing
        Me.IsoLabel60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel60.Value = "Treatment Plan After Discharge (equipment, wound care, etc.):"
        Me.IsoLabel60.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel60.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(554, 543)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
        Me.lblUpdatedOn.TabIndex = 218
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
        Me.lblUpdatedBy.Location = New System.Drawing.Point(447, 543)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
        Me.lblUpdatedBy.TabIndex = 217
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
        Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(531, 543)
        Me.lblUpdatedOnLbl.Name = "lblUpdatedOnLbl"
        Me.lblUpdatedOnLbl.Size = New System.Drawing.Size(27, 13)
        Me.lblUpdatedOnLbl.TabIndex = 216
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
        Me.lblUpdatedByLbl.Location = New System.Drawing.Point(345, 543)
        Me.lblUpdatedByLbl.Name = "lblUpdatedByLbl"
        Me.lblUpdatedByLbl.Size = New System.Drawing.Size(109, 13)
        Me.lblUpdatedByLbl.TabIndex = 215
        Me.lblUpdatedByLbl.Tag = Nothing
        Me.lblUpdatedByLbl.Value = "Last Updated By: "
        Me.lblUpdatedByLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedByLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.IsoLabel7)
        Me.GroupBox8.Controls.Add(Me.IsoLabel6)
        Me.GroupBox8.Controls.Add(Me.txtAmount)
        Me.GroupBox8.Controls.Add(Me.txtFrequency)
        Me.GroupBox8.Controls.Add(Me.IsoLabel5)
        Me.GroupBox8.Controls.Add(Me.txtFormula)
        Me.GroupBox8.Controls.Add(Me.IsoLabel2)
        Me.GroupBox8.Controls.Add(Me.chkTubeFeed)
        Me.GroupBox8.Controls.Add(Me.chkBottleFeed)
        Me.GroupBox8.Controls.Add(Me.chkBreastFeed)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(46, 141)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(436, 92)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Nutrition Plan After Discharge"
        '
        'IsoLabel7
        '
        Me.IsoLabel7.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel7.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel7.Location = New System.Drawing.Point(321, 68)
        Me.IsoLabel7.Name = "IsoLabel7"
        Me.IsoLabel7.Size = New System.Drawing.Size(100, 16)
        Me.IsoLabel7.TabIndex = 228
        Me.IsoLabel7.Tag = Nothing
        Me.IsoLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel7.Value = "Enter -1 for ""ad lib""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel7.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel7.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel6
        '
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(291, 48)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(55, 16)
        Me.IsoLabel6.TabIndex = 227
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel6.Value = "Amount:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAmount
        '
        Me.txtAmount.BackColor = System.Drawing.Color.White
        Me.txtAmount.DecimalPlaces = 1
        Me.txtAmount.FieldBoundTo = Nothing
        Me.txtAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.Location = New System.Drawing.Point(346, 47)
        Me.txtAmount.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtAmount.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.ReadOnly = False
        Me.txtAmount.ShowSpinnerButtons = True
        Me.txtAmount.Size = New System.Drawing.Size(75, 18)
        Me.txtAmount.TabIndex = 5
        Me.txtAmount.Value = CType(resources.GetObject("txtAmount.Value"), Object)
        '
        'txtFrequency
        '
        Me.txtFrequency.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFrequency.BackColor = System.Drawing.Color.White
        Me.txtFrequency.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFrequency.EmptyAsNull = True
        Me.txtFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrequency.Location = New System.Drawing.Point(221, 47)
        Me.txtFrequency.Name = "txtFrequency"
        Me.txtFrequency.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFrequency.Size = New System.Drawing.Size(70, 18)
        Me.txtFrequency.TabIndex = 4
        Me.txtFrequency.Tag = Nothing
        Me.txtFrequency.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel5
        '
        Me.IsoLabel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel5.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel5.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel5.Location = New System.Drawing.Point(159, 48)
        Me.IsoLabel5.Name = "IsoLabel5"
        Me.IsoLabel5.Size = New System.Drawing.Size(61, 16)
        Me.IsoLabel5.TabIndex = 225
        Me.IsoLabel5.Tag = Nothing
        Me.IsoLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel5.Value = "Frequency:"
        Me.IsoLabel5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFormula
        '
        Me.txtFormula.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFormula.BackColor = System.Drawing.Color.White
        Me.txtFormula.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFormula.EmptyAsNull = True
        Me.txtFormula.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormula.Location = New System.Drawing.Point(222, 20)
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFormula.Size = New System.Drawing.Size(115, 18)
        Me.txtFormula.TabIndex = 3
        Me.txtFormula.Tag = Nothing
        Me.txtFormula.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(171, 22)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(50, 14)
        Me.IsoLabel2.TabIndex = 223
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel2.Value = "Formula:"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkTubeFeed
        '
        Me.chkTubeFeed.AutoSize = True
        Me.chkTubeFeed.BackColor = System.Drawing.Color.Transparent
        Me.chkTubeFeed.BorderColor = System.Drawing.Color.Transparent
        Me.chkTubeFeed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkTubeFeed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTubeFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTubeFeed.ForeColor = System.Drawing.Color.Black
        Me.chkTubeFeed.Location = New System.Drawing.Point(56, 56)
        Me.chkTubeFeed.Name = "chkTubeFeed"
        Me.chkTubeFeed.Padding = New System.Windows.Forms.Padding(1)
        Me.chkTubeFeed.ReadOnly = False
        Me.chkTubeFeed.Size = New System.Drawing.Size(80, 19)
        Me.chkTubeFeed.TabIndex = 2
        Me.chkTubeFeed.Text = "Tube Feed"
        Me.chkTubeFeed.UseVisualStyleBackColor = True
        Me.chkTubeFeed.Value = Nothing
        Me.chkTubeFeed.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkTubeFeed.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkBottleFeed
        '
        Me.chkBottleFeed.AutoSize = True
        Me.chkBottleFeed.BackColor = System.Drawing.Color.Transparent
        Me.chkBottleFeed.BorderColor = System.Drawing.Color.Transparent
        Me.chkBottleFeed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkBottleFeed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBottleFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBottleFeed.ForeColor = System.Drawing.Color.Black
        Me.chkBottleFeed.Location = New System.Drawing.Point(54, 38)
        Me.chkBottleFeed.Name = "chkBottleFeed"
        Me.chkBottleFeed.Padding = New System.Windows.Forms.Padding(1)
        Me.chkBottleFeed.ReadOnly = False
        Me.chkBottleFeed.Size = New System.Drawing.Size(82, 19)
        Me.chkBottleFeed.TabIndex = 1
        Me.chkBottleFeed.Text = "Bottle Feed"
        Me.chkBottleFeed.UseVisualStyleBackColor = True
        Me.chkBottleFeed.Value = Nothing
        Me.chkBottleFeed.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkBottleFeed.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkBreastFeed
        '
        Me.chkBreastFeed.AutoSize = True
        Me.chkBreastFeed.BackColor = System.Drawing.Color.Transparent
        Me.chkBreastFeed.BorderColor = System.Drawing.Color.Transparent
        Me.chkBreastFeed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkBreastFeed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkBreastFeed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBreastFeed.ForeColor = System.Drawing.Color.Black
        Me.chkBreastFeed.Location = New System.Drawing.Point(51, 19)
        Me.chkBreastFeed.Name = "chkBreastFeed"
        Me.chkBreastFeed.Padding = New System.Windows.Forms.Padding(1)
        Me.chkBreastFeed.ReadOnly = False
        Me.chkBreastFeed.Size = New System.Drawing.Size(85, 19)
        Me.chkBreastFeed.TabIndex = 0
        Me.chkBreastFeed.Text = "Breast Feed"
        Me.chkBreastFeed.UseVisualStyleBackColor = True
        Me.chkBreastFeed.Value = Nothing
        Me.chkBreastFeed.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkBreastFeed.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(358, 9)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(237, 20)
        Me.IsoLabel1.TabIndex = 222
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Other Discharge Information"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel8
        '
        Me.IsoLabel8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel8.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel8.ForeColor = System.Drawing.Color.DarkBlue
        Me.IsoLabel8.Location = New System.Drawing.Point(48, 358)
        Me.IsoLabel8.Name = "IsoLabel8"
        Me.IsoLabel8.Size = New System.Drawing.Size(396, 14)
        Me.IsoLabel8.TabIndex = 223
        Me.IsoLabel8.Tag = Nothing
        Me.IsoLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel8.Value = "Use medication orders screen and discharge referrals screen for those topics."
        Me.IsoLabel8.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReferrals
        '
        Me.cmdReferrals.Location = New System.Drawing.Point(58, 376)
        Me.cmdReferrals.Name = "cmdReferrals"
        Me.cmdReferrals.Size = New System.Drawing.Size(115, 23)
        Me.cmdReferrals.TabIndex = 224
        Me.cmdReferrals.Text = "Discharge Referrals"
        Me.cmdReferrals.UseVisualStyleBackColor = True
        Me.cmdReferrals.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReferrals.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdMedications
        '
        Me.cmdMedications.Location = New System.Drawing.Point(190, 376)
        Me.cmdMedications.Name = "cmdMedications"
        Me.cmdMedications.Size = New System.Drawing.Size(115, 23)
        Me.cmdMedications.TabIndex = 225
        Me.cmdMedications.Text = "Medication Orders"
        Me.cmdMedications.UseVisualStyleBackColor = True
        Me.cmdMedications.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdMedications.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPediatrician
        '
        Me.cmdPediatrician.Location = New System.Drawing.Point(316, 376)
        Me.cmdPediatrician.Name = "cmdPediatrician"
        Me.cmdPediatrician.Size = New System.Drawing.Size(115, 23)
        Me.cmdPediatrician.TabIndex = 226
        Me.cmdPediatrician.Text = "Pediatrician"
        Me.cmdPediatrician.UseVisualStyleBackColor = True
        Me.cmdPediatrician.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPediatrician.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblDepartment)
        Me.GroupBox1.Controls.Add(Me.cmbLHNAgency)
        Me.GroupBox1.Controls.Add(Me.chkFamilyInformed)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(48, 435)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 85)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Local Health Nurse"
        '
        'lblDepartment
        '
        Me.lblDepartment.BackColor = System.Drawing.Color.Transparent
        Me.lblDepartment.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartment.ForeColor = System.Drawing.Color.Black
        Me.lblDepartment.Location = New System.Drawing.Point(27, 50)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(76, 21)
        Me.lblDepartment.TabIndex = 208
        Me.lblDepartment.Tag = Nothing
        Me.lblDepartment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDepartment.Value = "LHN Agency:"
        Me.lblDepartment.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblDepartment.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbLHNAgency
        '
        Me.cmbLHNAgency.AllowSpinLoop = False
        Me.cmbLHNAgency.BackColor = System.Drawing.Color.White
        Me.cmbLHNAgency.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbLHNAgency.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbLHNAgency.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbLHNAgency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLHNAgency.GapHeight = 0
        Me.cmbLHNAgency.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbLHNAgency.ItemsDisplayMember = ""
        Me.cmbLHNAgency.ItemsValueMember = ""
        Me.cmbLHNAgency.Location = New System.Drawing.Point(106, 49)
        Me.cmbLHNAgency.Name = "cmbLHNAgency"
        Me.cmbLHNAgency.Size = New System.Drawing.Size(244, 18)
        Me.cmbLHNAgency.TabIndex = 1
        Me.cmbLHNAgency.Tag = Nothing
        Me.cmbLHNAgency.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkFamilyInformed
        '
        Me.chkFamilyInformed.AutoSize = True
        Me.chkFamilyInformed.BackColor = System.Drawing.Color.Transparent
        Me.chkFamilyInformed.BorderColor = System.Drawing.Color.Transparent
        Me.chkFamilyInformed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkFamilyInformed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFamilyInformed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFamilyInformed.ForeColor = System.Drawing.Color.Black
        Me.chkFamilyInformed.Location = New System.Drawing.Point(22, 24)
        Me.chkFamilyInformed.Name = "chkFamilyInformed"
        Me.chkFamilyInformed.Padding = New System.Windows.Forms.Padding(1)
        Me.chkFamilyInformed.ReadOnly = False
        Me.chkFamilyInformed.Size = New System.Drawing.Size(138, 19)
        Me.chkFamilyInformed.TabIndex = 0
        Me.chkFamilyInformed.Text = "Family Informed of LHN"
        Me.chkFamilyInformed.UseVisualStyleBackColor = True
        Me.chkFamilyInformed.Value = Nothing
        Me.chkFamilyInformed.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkFamilyInformed.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.txtZip4)
        Me.GroupBox2.Controls.Add(Me.txtZip5)
        Me.GroupBox2.Controls.Add(Me.IsoLabel16)
        Me.GroupBox2.Controls.Add(Me.txtPhone)
        Me.GroupBox2.Controls.Add(Me.IsoLabel15)
        Me.GroupBox2.Controls.Add(Me.IsoLabel14)
        Me.GroupBox2.Controls.Add(Me.cmbState)
        Me.GroupBox2.Controls.Add(Me.IsoLabel13)
        Me.GroupBox2.Controls.Add(Me.cmbRelationship)
        Me.GroupBox2.Controls.Add(Me.txtCity)
        Me.GroupBox2.Controls.Add(Me.IsoLabel12)
        Me.GroupBox2.Controls.Add(Me.txtAddressLine2)
        Me.GroupBox2.Controls.Add(Me.IsoLabel11)
        Me.GroupBox2.Controls.Add(Me.txtAddressLine1)
        Me.GroupBox2.Controls.Add(Me.IsoLabel10)
        Me.GroupBox2.Controls.Add(Me.txtName)
        Me.GroupBox2.Controls.Add(Me.IsoLabel9)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(513, 63)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(396, 219)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Alternate Contact Information (aside from Mother)"
        '
        'txtZip4
        '
        Me.txtZip4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtZip4.BackColor = System.Drawing.Color.White
        Me.txtZip4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZip4.EmptyAsNull = True
        Me.txtZip4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip4.Location = New System.Drawing.Point(326, 148)
        Me.txtZip4.Name = "txtZip4"
        Me.txtZip4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtZip4.Size = New System.Drawing.Size(55, 18)
        Me.txtZip4.TabIndex = 7
        Me.txtZip4.Tag = Nothing
        Me.txtZip4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtZip5
        '
        Me.txtZip5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtZip5.BackColor = System.Drawing.Color.White
        Me.txtZip5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZip5.EmptyAsNull = True
        Me.txtZip5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip5.Location = New System.Drawing.Point(267, 148)
        Me.txtZip5.Name = "txtZip5"
        Me.txtZip5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtZip5.Size = New System.Drawing.Size(55, 18)
        Me.txtZip5.TabIndex = 6
        Me.txtZip5.Tag = Nothing
        Me.txtZip5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel16
        '
        Me.IsoLabel16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel16.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel16.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel16.Location = New System.Drawing.Point(238, 150)
        Me.IsoLabel16.Name = "IsoLabel16"
        Me.IsoLabel16.Size = New System.Drawing.Size(32, 14)
        Me.IsoLabel16.TabIndex = 238
        Me.IsoLabel16.Tag = Nothing
        Me.IsoLabel16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel16.Value = "Zip:"
        Me.IsoLabel16.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel16.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPhone
        '
        Me.txtPhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPhone.BackColor = System.Drawing.Color.White
        Me.txtPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPhone.EmptyAsNull = True
        Me.txtPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.Location = New System.Drawing.Point(103, 174)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPhone.Size = New System.Drawing.Size(115, 18)
        Me.txtPhone.TabIndex = 8
        Me.txtPhone.Tag = Nothing
        Me.txtPhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel15
        '
        Me.IsoLabel15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel15.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel15.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel15.Location = New System.Drawing.Point(52, 176)
        Me.IsoLabel15.Name = "IsoLabel15"
        Me.IsoLabel15.Size = New System.Drawing.Size(50, 14)
        Me.IsoLabel15.TabIndex = 236
        Me.IsoLabel15.Tag = Nothing
        Me.IsoLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel15.Value = "Phone:"
        Me.IsoLabel15.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel15.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel14
        '
        Me.IsoLabel14.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel14.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel14.Location = New System.Drawing.Point(46, 149)
        Me.IsoLabel14.Name = "IsoLabel14"
        Me.IsoLabel14.Size = New System.Drawing.Size(55, 17)
        Me.IsoLabel14.TabIndex = 234
        Me.IsoLabel14.Tag = Nothing
        Me.IsoLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel14.Value = "State:"
        Me.IsoLabel14.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel14.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbState
        '
        Me.cmbState.AllowSpinLoop = False
        Me.cmbState.BackColor = System.Drawing.Color.White
        Me.cmbState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbState.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbState.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbState.GapHeight = 0
        Me.cmbState.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbState.ItemsDisplayMember = ""
        Me.cmbState.ItemsValueMember = ""
        Me.cmbState.Location = New System.Drawing.Point(102, 148)
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(130, 18)
        Me.cmbState.TabIndex = 5
        Me.cmbState.Tag = Nothing
        Me.cmbState.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel13
        '
        Me.IsoLabel13.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel13.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel13.Location = New System.Drawing.Point(23, 44)
        Me.IsoLabel13.Name = "IsoLabel13"
        Me.IsoLabel13.Size = New System.Drawing.Size(76, 28)
        Me.IsoLabel13.TabIndex = 232
        Me.IsoLabel13.Tag = Nothing
        Me.IsoLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel13.Value = "Relationship to patient:"
        Me.IsoLabel13.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel13.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbRelationship
        '
        Me.cmbRelationship.AllowSpinLoop = False
        Me.cmbRelationship.BackColor = System.Drawing.Color.White
        Me.cmbRelationship.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbRelationship.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbRelationship.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbRelationship.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRelationship.GapHeight = 0
        Me.cmbRelationship.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbRelationship.ItemsDisplayMember = ""
        Me.cmbRelationship.ItemsValueMember = ""
        Me.cmbRelationship.Location = New System.Drawing.Point(102, 48)
        Me.cmbRelationship.Name = "cmbRelationship"
        Me.cmbRelationship.Size = New System.Drawing.Size(244, 18)
        Me.cmbRelationship.TabIndex = 1
        Me.cmbRelationship.Tag = Nothing
        Me.cmbRelationship.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCity
        '
        Me.txtCity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCity.BackColor = System.Drawing.Color.White
        Me.txtCity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCity.EmptyAsNull = True
        Me.txtCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(102, 123)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCity.Size = New System.Drawing.Size(131, 18)
        Me.txtCity.TabIndex = 4
        Me.txtCity.Tag = Nothing
        Me.txtCity.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel12
        '
        Me.IsoLabel12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel12.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel12.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel12.Location = New System.Drawing.Point(51, 125)
        Me.IsoLabel12.Name = "IsoLabel12"
        Me.IsoLabel12.Size = New System.Drawing.Size(50, 14)
        Me.IsoLabel12.TabIndex = 229
        Me.IsoLabel12.Tag = Nothing
        Me.IsoLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel12.Value = "City:"
        Me.IsoLabel12.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel12.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddressLine2.BackColor = System.Drawing.Color.White
        Me.txtAddressLine2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAddressLine2.EmptyAsNull = True
        Me.txtAddressLine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddressLine2.Location = New System.Drawing.Point(102, 99)
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddressLine2.Size = New System.Drawing.Size(259, 18)
        Me.txtAddressLine2.TabIndex = 3
        Me.txtAddressLine2.Tag = Nothing
        Me.txtAddressLine2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel11
        '
        Me.IsoLabel11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel11.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel11.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel11.Location = New System.Drawing.Point(15, 101)
        Me.IsoLabel11.Name = "IsoLabel11"
        Me.IsoLabel11.Size = New System.Drawing.Size(86, 14)
        Me.IsoLabel11.TabIndex = 227
        Me.IsoLabel11.Tag = Nothing
        Me.IsoLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel11.Value = "Address Line 2:"
        Me.IsoLabel11.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel11.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAddressLine1.BackColor = System.Drawing.Color.White
        Me.txtAddressLine1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAddressLine1.EmptyAsNull = True
        Me.txtAddressLine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddressLine1.Location = New System.Drawing.Point(102, 75)
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddressLine1.Size = New System.Drawing.Size(259, 18)
        Me.txtAddressLine1.TabIndex = 2
        Me.txtAddressLine1.Tag = Nothing
        Me.txtAddressLine1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel10
        '
        Me.IsoLabel10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel10.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel10.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel10.Location = New System.Drawing.Point(15, 77)
        Me.IsoLabel10.Name = "IsoLabel10"
        Me.IsoLabel10.Size = New System.Drawing.Size(86, 14)
        Me.IsoLabel10.TabIndex = 225
        Me.IsoLabel10.Tag = Nothing
        Me.IsoLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel10.Value = "Address Line 1:"
        Me.IsoLabel10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtName
        '
        Me.txtName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.EmptyAsNull = True
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(102, 24)
        Me.txtName.Name = "txtName"
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtName.Size = New System.Drawing.Size(244, 18)
        Me.txtName.TabIndex = 0
        Me.txtName.Tag = Nothing
        Me.txtName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel9
        '
        Me.IsoLabel9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel9.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel9.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel9.Location = New System.Drawing.Point(51, 26)
        Me.IsoLabel9.Name = "IsoLabel9"
        Me.IsoLabel9.Size = New System.Drawing.Size(50, 14)
        Me.IsoLabel9.TabIndex = 223
        Me.IsoLabel9.Tag = Nothing
        Me.IsoLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel9.Value = "Name:"
        Me.IsoLabel9.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel9.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(424, 577)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 8
        Me.cmdClose.Text = "Cancel and Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(555, 577)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(105, 23)
        Me.cmdDelete.TabIndex = 227
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmDischargeInformation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Garvefen.My.Resources.Resources.Notes_BG_no_bars
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(952, 612)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdPediatrician)
        Me.Controls.Add(Me.cmdMedications)
        Me.Controls.Add(Me.cmdReferrals)
        Me.Controls.Add(Me.IsoLabel8)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.lblUpdatedOnLbl)
        Me.Controls.Add(Me.lblUpdatedByLbl)
        Me.Controls.Add(Me.txtTreatmentPlan)
        Me.Controls.Add(Me.IsoLabel60)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.txtEstDischargeDate)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.grpReferredBy)
        Me.Controls.Add(Me.cmdFindRN)
        Me.Controls.Add(Me.lblRN)
        Me.Controls.Add(Me.IsoLabel4)
        Me.Controls.Add(Me.txtRNID)
        Me.Name = "frmDischargeInformation"
        Me.Text = "Other Discharge Information"
        Me.grpReferredBy.ResumeLayout(False)
        Me.grpReferredBy.PerformLayout()
        CType(Me.txtAdoptiveMotherPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdoptiveMotherName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPermissionReceived, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPlaceForAdoption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRNID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEstDischargeDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdFindRN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTreatmentPlan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFrequency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFormula, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTubeFeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBottleFeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBreastFeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReferrals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdMedications, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPediatrician, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.lblDepartment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLHNAgency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFamilyInformed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.txtZip4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtZip5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbRelationship, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddressLine2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddressLine1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents grpReferredBy As System.Windows.Forms.GroupBox
    Public WithEvents rbNA As Garvefen.ISORadioButton
    Public WithEvents rbclosed As Garvefen.ISORadioButton
    Public WithEvents rbOpen As Garvefen.ISORadioButton
    Public WithEvents cmdFindRN As Garvefen.ISOButton
    Public WithEvents lblRN As Garvefen.ISOLabel
    Public WithEvents IsoLabel4 As Garvefen.ISOLabel
    Public WithEvents txtRNID As Garvefen.ISOTextBox
    Public WithEvents txtEstDischargeDate As Garvefen.NNM.ISODateEdit
    Public WithEvents IsoLabel3 As Garvefen.ISOLabel
    Public WithEvents cmdSaveAndClose As Garvefen.ISOButton
    Public WithEvents cmdHelp As Garvefen.ISOButton
    Friend WithEvents txtTreatmentPlan As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel60 As Garvefen.ISOLabel
    Public WithEvents lblUpdatedOn As Garvefen.ISOLabel
    Public WithEvents lblUpdatedBy As Garvefen.ISOLabel
    Public WithEvents lblUpdatedOnLbl As Garvefen.ISOLabel
    Public WithEvents lblUpdatedByLbl As Garvefen.ISOLabel
    Public WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Public WithEvents chkTubeFeed As Garvefen.ISOCheckbox
    Public WithEvents chkBottleFeed As Garvefen.ISOCheckbox
    Public WithEvents chkBreastFeed As Garvefen.ISOCheckbox
    Public WithEvents IsoLabel1 As Garvefen.ISOLabel
    Friend WithEvents IsoLabel7 As Garvefen.ISOLabel
    Friend WithEvents IsoLabel6 As Garvefen.ISOLabel
    Public WithEvents txtAmount As Garvefen.NNM.ISONumericTextBox
    Friend WithEvents txtFrequency As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel5 As Garvefen.ISOLabel
    Friend WithEvents txtFormula As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel2 As Garvefen.ISOLabel
    Friend WithEvents IsoLabel8 As Garvefen.ISOLabel
    Public WithEvents cmdReferrals As Garvefen.ISOButton
    Public WithEvents cmdMedications As Garvefen.ISOButton
    Public WithEvents cmdPediatrician As Garvefen.ISOButton
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents lblDepartment As Garvefen.ISOLabel
    Public WithEvents cmbLHNAgency As Garvefen.NNM.ISOComboBox
    Public WithEvents chkFamilyInformed As Garvefen.ISOCheckbox
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtZip4 As Garvefen.ISOTextBox
    Friend WithEvents txtZip5 As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel16 As Garvefen.ISOLabel
    Friend WithEvents txtPhone As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel15 As Garvefen.ISOLabel
    Public WithEvents IsoLabel14 As Garvefen.ISOLabel
    Public WithEvents cmbState As Garvefen.NNM.ISOComboBox
    Public WithEvents IsoLabel13 As Garvefen.ISOLabel
    Public WithEvents cmbRelationship As Garvefen.NNM.ISOComboBox
    Friend WithEvents txtCity As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel12 As Garvefen.ISOLabel
    Friend WithEvents txtAddressLine2 As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel11 As Garvefen.ISOLabel
    Friend WithEvents txtAddressLine1 As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel10 As Garvefen.ISOLabel
    Friend WithEvents txtName As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel9 As Garvefen.ISOLabel
    Friend WithEvents txtAdoptiveMotherPhone As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel17 As Garvefen.ISOLabel
    Friend WithEvents txtAdoptiveMotherName As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel18 As Garvefen.ISOLabel
    Public WithEvents chkPermissionReceived As Garvefen.ISOCheckbox
    Public WithEvents chkPlaceForAdoption As Garvefen.ISOCheckbox
    Public WithEvents cmdClose As Garvefen.ISOButton
    Public WithEvents cmdDelete As Garvefen.ISOButton
End Class
End Namespace
