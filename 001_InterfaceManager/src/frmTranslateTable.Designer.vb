<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTranslateTable
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.grdTranslate = New System.Windows.Forms.DataGridView()
        Me.hisValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.appValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblFieldName = New System.Windows.Forms.Label()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmAdd = New System.Windows.Forms.Button()
        CType(Me.grdTranslate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdTranslate
        '
        Me.grdTranslate.AllowUserToAddRows = False
        Me.grdTranslate.AllowUserToDeleteRows = False
        Me.grdTranslate.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdTranslate.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTranslate.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.hisValue, Me.appValue})
        Me.grdTranslate.Location = New System.Drawing.Point(21, 28)
        Me.grdTranslate.MultiSelect = False
        Me.grdTranslate.Name = "grdTranslate"
        Me.grdTranslate.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdTranslate.Size = New System.Drawing.Size(391, 351)
        Me.grdTranslate.TabIndex = 0
        '
        'hisValue
        '
        Me.hisValue.DataPropertyName = "Value"
        Me.hisValue.HeaderText = "HIS Value"
        Me.hisValue.Name = "hisValue"
        '
        'appValue
        '
        Me.appValue.DataPropertyName = "Text"
        Me.appValue.HeaderText = "Application Value"
        Me.appValue.Name = "appValue"
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(280, 430)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(110, 23)
        Me.cmdHelp.TabIndex = 117
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(161, 430)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(110, 23)
        Me.cmdCancel.TabIndex = 116
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(42, 430)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 23)
        Me.cmdSave.TabIndex = 115
        Me.cmdSave.Text = "Save and Close"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblFieldName
        '
        Me.lblFieldName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFieldName.Location = New System.Drawing.Point(3, 9)
        Me.lblFieldName.Name = "lblFieldName"
        Me.lblFieldName.Size = New System.Drawing.Size(427, 13)
        Me.lblFieldName.TabIndex = 118
        Me.lblFieldName.Text = "Current Map"
        Me.lblFieldName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(234, 386)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(81, 23)
        Me.cmdDelete.TabIndex = 119
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmAdd
        '
        Me.cmAdd.Location = New System.Drawing.Point(118, 386)
        Me.cmAdd.Name = "cmAdd"
        Me.cmAdd.Size = New System.Drawing.Size(81, 23)
        Me.cmAdd.TabIndex = 120
        Me.cmAdd.Text = "Add"
        Me.cmAdd.UseVisualStyleBackColor = True
        '
        'frmTranslateTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(433, 466)
        Me.Controls.Add(Me.cmAdd)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.lblFieldName)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.grdTranslate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTranslateTable"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Maintain Translate Table"
        CType(Me.grdTranslate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdTranslate As System.Windows.Forms.DataGridView
    Friend WithEvents hisValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents appValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmAdd As System.Windows.Forms.Button
End Class
