Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewColumnQuickView
    Inherits Garvefen.NNM.frmNNMCfgBase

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewColumnQuickView))
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.cmdOK = New Garvefen.ISOButton()
        Me.lblHeader = New Garvefen.ISOLabel()
        Me.cmbColumnType = New Garvefen.NNM.ISOComboBox()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.cmbSplit = New Garvefen.NNM.ISOComboBox()
        Me.lblSplit = New Garvefen.ISOLabel()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.cmbFieldList = New Garvefen.NNM.ISOComboBox()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.txtCaption = New Garvefen.ISOTextBox()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.txtDefaultWidth = New Garvefen.NNM.ISONumericTextBox()
        Me.IsoLabel15 = New Garvefen.ISOLabel()
        Me.txtMinWidth = New Garvefen.NNM.ISONumericTextBox()
        Me.IsoLabel13 = New Garvefen.ISOLabel()
        Me.txtMaxWidth = New Garvefen.NNM.ISONumericTextBox()
        Me.IsoLabel14 = New Garvefen.ISOLabel()
        Me.tip = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbColumnType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFieldList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDefaultWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(240, 207)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(70, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(159, 207)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(70, 23)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdOK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(-81, -256)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(851, 22)
        Me.lblHeader.TabIndex = 101
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Add a Column to a flowsheet"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbColumnType
        '
        Me.cmbColumnType.AllowSpinLoop = False
        Me.cmbColumnType.BackColor = System.Drawing.Color.White
        Me.cmbColumnType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbColumnType.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbColumnType.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbColumnType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbColumnType.GapHeight = 0
        Me.cmbColumnType.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbColumnType.Items.AddRange(New Object() {"", "Normal", "Immature", "0", "I", "II", "III", "IV", "V"})
        Me.cmbColumnType.ItemsDisplayMember = ""
        Me.cmbColumnType.ItemsValueMember = ""
        Me.cmbColumnType.Location = New System.Drawing.Point(18, -248)
        Me.cmbColumnType.Name = "cmbColumnType"
        Me.cmbColumnType.Size = New System.Drawing.Size(222, 18)
        Me.cmbColumnType.TabIndex = 100
        Me.cmbColumnType.Tag = Nothing
        Me.cmbColumnType.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(-83, -246)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(100, 14)
        Me.IsoLabel1.TabIndex = 106
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Column Type:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbSplit
        '
        Me.cmbSplit.AllowSpinLoop = False
        Me.cmbSplit.BackColor = System.Drawing.Color.White
        Me.cmbSplit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbSplit.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbSplit.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbSplit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSplit.GapHeight = 0
        Me.cmbSplit.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbSplit.ItemsDisplayMember = ""
        Me.cmbSplit.ItemsValueMember = ""
        Me.cmbSplit.Location = New System.Drawing.Point(31, -237)
        Me.cmbSplit.Name = "cmbSplit"
        Me.cmbSplit.Size = New System.Drawing.Size(226, 18)
        Me.cmbSplit.TabIndex = 102
        Me.cmbSplit.Tag = Nothing
        Me.cmbSplit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblSplit
        '
        Me.lblSplit.BackColor = System.Drawing.Color.Transparent
        Me.lblSplit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblSplit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSplit.ForeColor = System.Drawing.Color.Black
        Me.lblSplit.Location = New System.Drawing.Point(-70, -235)
        Me.lblSplit.Name = "lblSplit"
        Me.lblSplit.Size = New System.Drawing.Size(100, 14)
        Me.lblSplit.TabIndex = 105
        Me.lblSplit.Tag = Nothing
        Me.lblSplit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSplit.Value = "Split:"
        Me.lblSplit.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblSplit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(81, 9)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(336, 22)
        Me.IsoLabel2.TabIndex = 107
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IsoLabel2.Value = "Add a Column to QuickView"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbFieldList
        '
        Me.cmbFieldList.AllowSpinLoop = False
        Me.cmbFieldList.BackColor = System.Drawing.Color.White
        Me.cmbFieldList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbFieldList.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbFieldList.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbFieldList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbFieldList.GapHeight = 0
        Me.cmbFieldList.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbFieldList.Items.AddRange(New Object() {"", "Normal", "Immature", "0", "I", "II", "III", "IV", "V"})
        Me.cmbFieldList.ItemsDisplayMember = ""
        Me.cmbFieldList.ItemsValueMember = ""
        Me.cmbFieldList.Location = New System.Drawing.Point(133, 57)
        Me.cmbFieldList.Name = "cmbFieldList"
        Me.cmbFieldList.Size = New System.Drawing.Size(323, 18)
        Me.cmbFieldList.TabIndex = 0
        Me.cmbFieldList.Tag = Nothing
        Me.cmbFieldList.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(32, 59)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(100, 14)
        Me.IsoLabel4.TabIndex = 111
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Column:"
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCaption
        '
        Me.txtCaption.BackColor = System.Drawing.Color.White
        Me.txtCaption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCaption.Location = New System.Drawing.Point(178, 95)
        Me.txtCaption.MaxLength = 50
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCaption.Size = New System.Drawing.Size(226, 18)
        Me.txtCaption.TabIndex = 1
        Me.txtCaption.Tag = Nothing
        Me.tip.SetToolTip(Me.txtCaption, resources.GetString("txtCaption.ToolTip"))
        Me.txtCaption.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(77, 97)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(100, 14)
        Me.IsoLabel3.TabIndex = 507
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Caption:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtDefaultWidth
        '
        Me.txtDefaultWidth.BackColor = System.Drawing.Color.White
        Me.txtDefaultWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDefaultWidth.DecimalPlaces = 2
        Me.txtDefaultWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefaultWidth.Location = New System.Drawing.Point(348, 130)
        Me.txtDefaultWidth.MaxValue = CType(999, Long)
        Me.txtDefaultWidth.MinValue = CType(1, Long)
        Me.txtDefaultWidth.Name = "txtDefaultWidth"
        Me.txtDefaultWidth.Size = New System.Drawing.Size(56, 18)
        Me.txtDefaultWidth.TabIndex = 4
        Me.txtDefaultWidth.Tag = Nothing
        Me.tip.SetToolTip(Me.txtDefaultWidth, resources.GetString("txtDefaultWidth.ToolTip"))
        Me.txtDefaultWidth.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'IsoLabel15
        '
        Me.IsoLabel15.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel15.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel15.Location = New System.Drawing.Point(250, 130)
        Me.IsoLabel15.Name = "IsoLabel15"
        Me.IsoLabel15.Size = New System.Drawing.Size(97, 18)
        Me.IsoLabel15.TabIndex = 3
        Me.IsoLabel15.Tag = Nothing
        Me.IsoLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel15.Value = "Requested Width:"
        Me.IsoLabel15.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel15.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMinWidth
        '
        Me.txtMinWidth.BackColor = System.Drawing.Color.White
        Me.txtMinWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMinWidth.DecimalPlaces = 2
        Me.txtMinWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinWidth.Location = New System.Drawing.Point(178, 130)
        Me.txtMinWidth.MaxValue = CType(999, Long)
        Me.txtMinWidth.MinValue = CType(1, Long)
        Me.txtMinWidth.Name = "txtMinWidth"
        Me.txtMinWidth.Size = New System.Drawing.Size(56, 18)
        Me.txtMinWidth.TabIndex = 2
        Me.txtMinWidth.Tag = Nothing
        Me.tip.SetToolTip(Me.txtMinWidth, "<b>Min Width</b><br>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<hr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The smallest that this column" &
        " is allowed to get<br></ul>")
        Me.txtMinWidth.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'IsoLabel13
        '
        Me.IsoLabel13.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel13.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel13.Location = New System.Drawing.Point(77, 130)
        Me.IsoLabel13.Name = "IsoLabel13"
        Me.IsoLabel13.Size = New System.Drawing.Size(100, 18)
        Me.IsoLabel13.TabIndex = 510
        Me.IsoLabel13.Tag = Nothing
        Me.IsoLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel13.Value = "Min Width:"
        Me.IsoLabel13.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel13.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMaxWidth
        '
        Me.txtMaxWidth.BackColor = System.Drawing.Color.White
        Me.txtMaxWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaxWidth.DecimalPlaces = 2
        Me.txtMaxWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxWidth.Location = New System.Drawing.Point(178, 154)
        Me.txtMaxWidth.MaxValue = CType(999, Long)
        Me.txtMaxWidth.MinValue = CType(1, Long)
        Me.txtMaxWidth.Name = "txtMaxWidth"
        Me.txtMaxWidth.Size = New System.Drawing.Size(56, 18)
        Me.txtMaxWidth.TabIndex = 5
        Me.txtMaxWidth.Tag = Nothing
        Me.tip.SetToolTip(Me.txtMaxWidth, "<b>Max Width</b><br>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<hr>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The largest that this column" &
        " is allowed to get<br></ul>")
        Me.txtMaxWidth.Value = New Decimal(New Integer() {40, 0, 0, 0})
        '
        'IsoLabel14
        '
        Me.IsoLabel14.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel14.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel14.Location = New System.Drawing.Point(77, 154)
        Me.IsoLabel14.Name = "IsoLabel14"
        Me.IsoLabel14.Size = New System.Drawing.Size(100, 18)
        Me.IsoLabel14.TabIndex = 508
        Me.IsoLabel14.Tag = Nothing
        Me.IsoLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel14.Value = "Max Width:"
        Me.IsoLabel14.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel14.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tip
        '
        Me.tip.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tip.IsBalloon = True
        '
        'frmNewColumnQuickView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(499, 272)
        Me.Controls.Add(Me.txtCaption)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.txtDefaultWidth)
        Me.Controls.Add(Me.IsoLabel15)
        Me.Controls.Add(Me.txtMinWidth)
        Me.Controls.Add(Me.IsoLabel13)
        Me.Controls.Add(Me.txtMaxWidth)
        Me.Controls.Add(Me.IsoLabel14)
        Me.Controls.Add(Me.cmbFieldList)
        Me.Controls.Add(Me.IsoLabel4)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.cmbColumnType)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.cmbSplit)
        Me.Controls.Add(Me.lblSplit)
        Me.Name = "frmNewColumnQuickView"
        Me.Text = "Add a Column"
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbColumnType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSplit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSplit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbFieldList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDefaultWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents cmdCancel As Garvefen.ISOButton
    Protected WithEvents cmdOK As Garvefen.ISOButton
    Protected WithEvents lblHeader As Garvefen.ISOLabel
    Friend WithEvents cmbColumnType As Garvefen.NNM.ISOComboBox
    Friend WithEvents IsoLabel1 As Garvefen.ISOLabel
    Friend WithEvents cmbSplit As Garvefen.NNM.ISOComboBox
    Friend WithEvents lblSplit As Garvefen.ISOLabel
    Protected WithEvents IsoLabel2 As Garvefen.ISOLabel
    Friend WithEvents cmbFieldList As Garvefen.NNM.ISOComboBox
    Friend WithEvents IsoLabel4 As Garvefen.ISOLabel
    Friend WithEvents txtCaption As Garvefen.ISOTextBox
    Friend WithEvents IsoLabel3 As Garvefen.ISOLabel
    Friend WithEvents txtDefaultWidth As Garvefen.NNM.ISONumericTextBox
    Friend WithEvents IsoLabel15 As Garvefen.ISOLabel
    Friend WithEvents txtMinWidth As Garvefen.NNM.ISONumericTextBox
    Friend WithEvents IsoLabel13 As Garvefen.ISOLabel
    Friend WithEvents txtMaxWidth As Garvefen.NNM.ISONumericTextBox
    Friend WithEvents IsoLabel14 As Garvefen.ISOLabel
    Friend WithEvents tip As C1.Win.C1SuperTooltip.C1SuperTooltip
End Class
End Namespace
