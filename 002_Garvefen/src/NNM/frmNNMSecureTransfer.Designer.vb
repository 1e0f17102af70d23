Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Partial Class frmNNMSecureTransfer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNNMSecureTransfer))
        Me.cmdClose = New Garvefen.ISOButton()
        Me.grdTransferred = New Garvefen.ISOGrid()
        Me.lblHeader = New Garvefen.ISOLabel()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.tabsFileTransfer = New Garvefen.ISOTabControl()
        Me.tabSentFiles = New Garvefen.ISOTabPage()
        Me.cmdRefreshSent = New Garvefen.ISOButton()
        Me.cmdSend = New Garvefen.ISOButton()
        Me.tabReceivedFile = New Garvefen.ISOTabPage()
        Me.cmdRefreshReceived = New Garvefen.ISOButton()
        Me.cmdViewFile = New Garvefen.ISOButton()
        Me.grdReceived = New Garvefen.ISOGrid()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTransferred, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tabsFileTransfer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabsFileTransfer.SuspendLayout()
        Me.tabSentFiles.SuspendLayout()
        CType(Me.cmdRefreshSent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabReceivedFile.SuspendLayout()
        CType(Me.cmdRefreshReceived, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdReceived, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdClose.Location = New System.Drawing.Point(448, 418)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 23)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdTransferred
        '
        Me.grdTransferred.AllowColMove = False
        Me.grdTransferred.AllowColSelect = False
        Me.grdTransferred.AllowRowSelect = False
        Me.grdTransferred.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdTransferred.AllowUpdate = False
        Me.grdTransferred.AllowUpdateOnBlur = False
        Me.grdTransferred.AlternatingRows = True
        Me.grdTransferred.EmptyRows = True
        Me.grdTransferred.ExtendRightColumn = True
        Me.grdTransferred.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTransferred.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdTransferred.Images.Add(CType(resources.GetObject("grdTransferred.Images"), System.Drawing.Image))
        Me.grdTransferred.Location = New System.Drawing.Point(0, 0)
        Me.grdTransferred.MaintainRowCurrency = True
        Me.grdTransferred.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdTransferred.Name = "grdTransferred"
        Me.grdTransferred.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdTransferred.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdTransferred.PreviewInfo.ZoomFactor = 75.0R
        Me.grdTransferred.PrintInfo.PageSettings = CType(resources.GetObject("grdTransferred.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdTransferred.Size = New System.Drawing.Size(974, 302)
        Me.grdTransferred.TabIndex = 0
        Me.grdTransferred.Text = "C1TrueDBGrid1"
        Me.grdTransferred.PropBag = resources.GetString("grdTransferred.PropBag")
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(389, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(201, 24)
        Me.lblHeader.TabIndex = 51
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.Value = "Secure File Transfer"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(951, 418)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 2
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabsFileTransfer
        '
        Me.tabsFileTransfer.Controls.Add(Me.tabSentFiles)
        Me.tabsFileTransfer.Controls.Add(Me.tabReceivedFile)
        Me.tabsFileTransfer.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabsFileTransfer.HotTrack = True
        Me.tabsFileTransfer.Indent = 2
        Me.tabsFileTransfer.Location = New System.Drawing.Point(3, 46)
        Me.tabsFileTransfer.Name = "tabsFileTransfer"
        Me.tabsFileTransfer.Padding = New System.Drawing.Point(6, 1)
        Me.tabsFileTransfer.SelectedTabBold = True
        Me.tabsFileTransfer.Size = New System.Drawing.Size(980, 362)
        Me.tabsFileTransfer.TabAreaSpacing = 1
        Me.tabsFileTransfer.TabIndex = 0
        Me.tabsFileTransfer.TabLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tabsFileTransfer.TabsSpacing = 2
        Me.tabsFileTransfer.TabStyle = C1.Win.C1Command.TabStyleEnum.OutlookGrip
        Me.tabsFileTransfer.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
        Me.tabsFileTransfer.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
        '
        'tabSentFiles
        '
        Me.tabSentFiles.Controls.Add(Me.cmdRefreshSent)
        Me.tabSentFiles.Controls.Add(Me.cmdSend)
        Me.tabSentFiles.Controls.Add(Me.grdTransferred)
        Me.tabSentFiles.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabSentFiles.Location = New System.Drawing.Point(2, 23)
        Me.tabSentFiles.Name = "tabSentFiles"
        Me.tabSentFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSentFiles.Size = New System.Drawing.Size(974, 335)
        Me.tabSentFiles.TabIndex = 0
        Me.tabSentFiles.Text = "Sent (Outbound) Files"
        '
        'cmdRefreshSent
        '
        Me.cmdRefreshSent.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdRefreshSent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefreshSent.Location = New System.Drawing.Point(490, 308)
        Me.cmdRefreshSent.Name = "cmdRefreshSent"
        Me.cmdRefreshSent.Size = New System.Drawing.Size(118, 23)
        Me.cmdRefreshSent.TabIndex = 2
        Me.cmdRefreshSent.Text = "Refresh List"
        Me.cmdRefreshSent.UseVisualStyleBackColor = True
        Me.cmdRefreshSent.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdRefreshSent.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSend
        '
        Me.cmdSend.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdSend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSend.Location = New System.Drawing.Point(366, 308)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(118, 23)
        Me.cmdSend.TabIndex = 1
        Me.cmdSend.Text = "Send File"
        Me.cmdSend.UseVisualStyleBackColor = True
        Me.cmdSend.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSend.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabReceivedFile
        '
        Me.tabReceivedFile.Controls.Add(Me.cmdRefreshReceived)
        Me.tabReceivedFile.Controls.Add(Me.cmdViewFile)
        Me.tabReceivedFile.Controls.Add(Me.grdReceived)
        Me.tabReceivedFile.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabReceivedFile.Location = New System.Drawing.Point(2, 23)
        Me.tabReceivedFile.Name = "tabReceivedFile"
        Me.tabReceivedFile.Padding = New System.Windows.Forms.Padding(3)
        Me.tabReceivedFile.Size = New System.Drawing.Size(974, 335)
        Me.tabReceivedFile.TabIndex = 1
        Me.tabReceivedFile.Text = "Received (Inbound) Files"
        '
        'cmdRefreshReceived
        '
        Me.cmdRefreshReceived.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdRefreshReceived.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefreshReceived.Location = New System.Drawing.Point(490, 308)
        Me.cmdRefreshReceived.Name = "cmdRefreshReceived"
        Me.cmdRefreshReceived.Size = New System.Drawing.Size(118, 23)
        Me.cmdRefreshReceived.TabIndex = 9
        Me.cmdRefreshReceived.Text = "Generate List"
        Me.cmdRefreshReceived.UseVisualStyleBackColor = True
        Me.cmdRefreshReceived.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdRefreshReceived.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewFile
        '
        Me.cmdViewFile.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdViewFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewFile.Location = New System.Drawing.Point(366, 308)
        Me.cmdViewFile.Name = "cmdViewFile"
        Me.cmdViewFile.Size = New System.Drawing.Size(118, 23)
        Me.cmdViewFile.TabIndex = 8
        Me.cmdViewFile.Text = "Show File In Folder"
        Me.cmdViewFile.UseVisualStyleBackColor = True
        Me.cmdViewFile.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewFile.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdReceived
        '
        Me.grdReceived.AllowColMove = False
        Me.grdReceived.AllowColSelect = False
        Me.grdReceived.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdReceived.AllowUpdate = False
        Me.grdReceived.AllowUpdateOnBlur = False
        Me.grdReceived.AlternatingRows = True
        Me.grdReceived.EmptyRows = True
        Me.grdReceived.ExtendRightColumn = True
        Me.grdReceived.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdReceived.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdReceived.Images.Add(CType(resources.GetObject("grdReceived.Images"), System.Drawing.Image))
        Me.grdReceived.Location = New System.Drawing.Point(0, 0)
        Me.grdReceived.MaintainRowCurrency = True
        Me.grdReceived.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdReceived.Name = "grdReceived"
        Me.grdReceived.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdReceived.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdReceived.PreviewInfo.ZoomFactor = 75.0R
        Me.grdReceived.PrintInfo.PageSettings = CType(resources.GetObject("grdReceived.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdReceived.Size = New System.Drawing.Size(974, 302)
        Me.grdReceived.TabIndex = 1
        Me.grdReceived.Text = "C1TrueDBGrid1"
        Me.grdReceived.PropBag = resources.GetString("grdReceived.PropBag")
        '
        'frmNNMSecureTransfer
        '
        Me.AcceptButton = Me.cmdClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(984, 453)
        Me.Controls.Add(Me.tabsFileTransfer)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNNMSecureTransfer"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Secure File Transfer"
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTransferred, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tabsFileTransfer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabsFileTransfer.ResumeLayout(False)
        Me.tabSentFiles.ResumeLayout(False)
        CType(Me.cmdRefreshSent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSend, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabReceivedFile.ResumeLayout(False)
        CType(Me.cmdRefreshReceived, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdViewFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdReceived, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As ISOButton
    Friend WithEvents grdTransferred As ISOGrid
    Friend WithEvents lblHeader As ISOLabel
    Friend WithEvents cmdHelp As ISOButton
    Friend WithEvents tabsFileTransfer As ISOTabControl
    Friend WithEvents tabSentFiles As ISOTabPage
    Friend WithEvents tabReceivedFile As ISOTabPage
    Friend WithEvents cmdSend As ISOButton
    Friend WithEvents grdReceived As ISOGrid
    Friend WithEvents cmdRefreshSent As ISOButton
    Friend WithEvents cmdRefreshReceived As ISOButton
    Friend WithEvents cmdViewFile As ISOButton
End Class
End Namespace
