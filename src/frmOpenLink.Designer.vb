<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenLink
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpenLink))
        Me.LstFolder = New System.Windows.Forms.ListBox()
        Me.objPopUpMenuFolder = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenu1Folder = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuAllFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenu1FolderChangeName = New System.Windows.Forms.ToolStripMenuItem()
        Me.LstFile = New System.Windows.Forms.ListBox()
        Me.objPopUpMenuFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.objMenu1OpenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenu1File = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenuAllFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.objMenu1FileChangeName = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.objToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CmdStartUp = New System.Windows.Forms.Button()
        Me.CmdHide = New System.Windows.Forms.Button()
        Me.lbl1 = New System.Windows.Forms.Button()
        Me.lbl2 = New System.Windows.Forms.Button()
        Me.lbl3 = New System.Windows.Forms.Button()
        Me.TxtFolder = New System.Windows.Forms.TextBox()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.cmdClosePanel = New System.Windows.Forms.Button()
        Me.cmdCopyName = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.objNotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ChkAppStart = New System.Windows.Forms.CheckBox()
        Me.panName = New System.Windows.Forms.Panel()
        Me.txtFullName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFileFolderName = New System.Windows.Forms.TextBox()
        Me.lblMode = New System.Windows.Forms.Label()
        Me.txtChange = New System.Windows.Forms.TextBox()
        Me.txtRead = New System.Windows.Forms.TextBox()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.objPopUpMenuFolder.SuspendLayout()
        Me.objPopUpMenuFile.SuspendLayout()
        Me.panName.SuspendLayout()
        Me.SuspendLayout()
        '
        'LstFolder
        '
        Me.LstFolder.AllowDrop = True
        Me.LstFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LstFolder.ContextMenuStrip = Me.objPopUpMenuFolder
        Me.LstFolder.FormattingEnabled = True
        Me.LstFolder.ItemHeight = 12
        Me.LstFolder.Location = New System.Drawing.Point(2, 23)
        Me.LstFolder.Name = "LstFolder"
        Me.LstFolder.Size = New System.Drawing.Size(90, 110)
        Me.LstFolder.Sorted = True
        Me.LstFolder.TabIndex = 1
        Me.LstFolder.TabStop = False
        Me.objToolTip.SetToolTip(Me.LstFolder, "FolderList")
        '
        'objPopUpMenuFolder
        '
        Me.objPopUpMenuFolder.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenu1Folder, Me.objMenuAllFolder, Me.ToolStripMenuItem1, Me.objMenu1FolderChangeName})
        Me.objPopUpMenuFolder.Name = "objPopUpMenuFolder"
        Me.objPopUpMenuFolder.Size = New System.Drawing.Size(181, 98)
        '
        'objMenu1Folder
        '
        Me.objMenu1Folder.Name = "objMenu1Folder"
        Me.objMenu1Folder.Size = New System.Drawing.Size(180, 22)
        Me.objMenu1Folder.Text = "選択行の削除"
        '
        'objMenuAllFolder
        '
        Me.objMenuAllFolder.Name = "objMenuAllFolder"
        Me.objMenuAllFolder.Size = New System.Drawing.Size(180, 22)
        Me.objMenuAllFolder.Text = "全削除"
        '
        'objMenu1FolderChangeName
        '
        Me.objMenu1FolderChangeName.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.objMenu1FolderChangeName.Name = "objMenu1FolderChangeName"
        Me.objMenu1FolderChangeName.Size = New System.Drawing.Size(180, 22)
        Me.objMenu1FolderChangeName.Text = "表示名変更"
        '
        'LstFile
        '
        Me.LstFile.AllowDrop = True
        Me.LstFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LstFile.ContextMenuStrip = Me.objPopUpMenuFile
        Me.LstFile.FormattingEnabled = True
        Me.LstFile.ItemHeight = 12
        Me.LstFile.Location = New System.Drawing.Point(97, 23)
        Me.LstFile.Name = "LstFile"
        Me.LstFile.Size = New System.Drawing.Size(101, 110)
        Me.LstFile.Sorted = True
        Me.LstFile.TabIndex = 2
        Me.LstFile.TabStop = False
        Me.objToolTip.SetToolTip(Me.LstFile, "FileList")
        '
        'objPopUpMenuFile
        '
        Me.objPopUpMenuFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.objMenu1OpenFolder, Me.objMenu1File, Me.objMenuAllFile, Me.ToolStripMenuItem2, Me.objMenu1FileChangeName})
        Me.objPopUpMenuFile.Name = "objPopUpMenu"
        Me.objPopUpMenuFile.Size = New System.Drawing.Size(145, 98)
        '
        'objMenu1OpenFolder
        '
        Me.objMenu1OpenFolder.Name = "objMenu1OpenFolder"
        Me.objMenu1OpenFolder.Size = New System.Drawing.Size(144, 22)
        Me.objMenu1OpenFolder.Text = "フォルダを開く"
        '
        'objMenu1File
        '
        Me.objMenu1File.Name = "objMenu1File"
        Me.objMenu1File.Size = New System.Drawing.Size(144, 22)
        Me.objMenu1File.Text = "選択行の削除"
        '
        'objMenuAllFile
        '
        Me.objMenuAllFile.Name = "objMenuAllFile"
        Me.objMenuAllFile.Size = New System.Drawing.Size(144, 22)
        Me.objMenuAllFile.Text = "全削除"
        '
        'objMenu1FileChangeName
        '
        Me.objMenu1FileChangeName.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.objMenu1FileChangeName.Name = "objMenu1FileChangeName"
        Me.objMenu1FileChangeName.Size = New System.Drawing.Size(144, 22)
        Me.objMenu1FileChangeName.Text = "表示名変更"
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.Color.Silver
        Me.CmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdClose.Location = New System.Drawing.Point(181, 135)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(16, 19)
        Me.CmdClose.TabIndex = 3
        Me.CmdClose.TabStop = False
        Me.CmdClose.Text = "e"
        Me.objToolTip.SetToolTip(Me.CmdClose, "終了")
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'CmdStartUp
        '
        Me.CmdStartUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdStartUp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdStartUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdStartUp.Location = New System.Drawing.Point(163, 135)
        Me.CmdStartUp.Name = "CmdStartUp"
        Me.CmdStartUp.Size = New System.Drawing.Size(17, 19)
        Me.CmdStartUp.TabIndex = 4
        Me.CmdStartUp.TabStop = False
        Me.CmdStartUp.Text = "u"
        Me.objToolTip.SetToolTip(Me.CmdStartUp, "自動起動")
        Me.CmdStartUp.UseVisualStyleBackColor = True
        '
        'CmdHide
        '
        Me.CmdHide.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdHide.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmdHide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdHide.Location = New System.Drawing.Point(181, 2)
        Me.CmdHide.Name = "CmdHide"
        Me.CmdHide.Size = New System.Drawing.Size(16, 19)
        Me.CmdHide.TabIndex = 9
        Me.CmdHide.TabStop = False
        Me.CmdHide.Text = "m"
        Me.objToolTip.SetToolTip(Me.CmdHide, "最小化")
        Me.CmdHide.UseVisualStyleBackColor = True
        '
        'lbl1
        '
        Me.lbl1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lbl1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl1.Location = New System.Drawing.Point(39, 2)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(17, 19)
        Me.lbl1.TabIndex = 11
        Me.lbl1.TabStop = False
        Me.lbl1.Text = "c"
        Me.objToolTip.SetToolTip(Me.lbl1, "エクスプローラーを起動")
        Me.lbl1.UseVisualStyleBackColor = True
        Me.lbl1.Visible = False
        '
        'lbl2
        '
        Me.lbl2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lbl2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl2.Location = New System.Drawing.Point(57, 2)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(17, 19)
        Me.lbl2.TabIndex = 12
        Me.lbl2.TabStop = False
        Me.lbl2.Text = "d"
        Me.objToolTip.SetToolTip(Me.lbl2, "エクスプローラーを起動")
        Me.lbl2.UseVisualStyleBackColor = True
        Me.lbl2.Visible = False
        '
        'lbl3
        '
        Me.lbl3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lbl3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl3.Location = New System.Drawing.Point(75, 2)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(17, 19)
        Me.lbl3.TabIndex = 13
        Me.lbl3.TabStop = False
        Me.lbl3.Text = "e"
        Me.objToolTip.SetToolTip(Me.lbl3, "エクスプローラーを起動")
        Me.lbl3.UseVisualStyleBackColor = True
        Me.lbl3.Visible = False
        '
        'TxtFolder
        '
        Me.TxtFolder.BackColor = System.Drawing.Color.Navy
        Me.TxtFolder.ForeColor = System.Drawing.Color.White
        Me.TxtFolder.Location = New System.Drawing.Point(2, 135)
        Me.TxtFolder.Name = "TxtFolder"
        Me.TxtFolder.ReadOnly = True
        Me.TxtFolder.Size = New System.Drawing.Size(159, 19)
        Me.TxtFolder.TabIndex = 14
        Me.TxtFolder.TabStop = False
        Me.objToolTip.SetToolTip(Me.TxtFolder, "フォルダ")
        '
        'cmdUpdate
        '
        Me.cmdUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdUpdate.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdUpdate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUpdate.Location = New System.Drawing.Point(88, 3)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(49, 19)
        Me.cmdUpdate.TabIndex = 6
        Me.cmdUpdate.Text = "update"
        Me.objToolTip.SetToolTip(Me.cmdUpdate, "更新")
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'cmdClosePanel
        '
        Me.cmdClosePanel.BackColor = System.Drawing.Color.Silver
        Me.cmdClosePanel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdClosePanel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdClosePanel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClosePanel.Location = New System.Drawing.Point(148, 3)
        Me.cmdClosePanel.Name = "cmdClosePanel"
        Me.cmdClosePanel.Size = New System.Drawing.Size(41, 19)
        Me.cmdClosePanel.TabIndex = 5
        Me.cmdClosePanel.Text = "close"
        Me.objToolTip.SetToolTip(Me.cmdClosePanel, "閉じる")
        Me.cmdClosePanel.UseVisualStyleBackColor = False
        '
        'cmdCopyName
        '
        Me.cmdCopyName.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCopyName.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCopyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCopyName.Location = New System.Drawing.Point(127, 47)
        Me.cmdCopyName.Name = "cmdCopyName"
        Me.cmdCopyName.Size = New System.Drawing.Size(63, 19)
        Me.cmdCopyName.TabIndex = 13
        Me.cmdCopyName.Text = "↓ copy"
        Me.objToolTip.SetToolTip(Me.cmdCopyName, "複写")
        Me.cmdCopyName.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = mMSG_MODE_FOLDER
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(99, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 12)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = mMSG_MODE_FILE
        '
        'objNotifyIcon
        '
        Me.objNotifyIcon.Icon = CType(resources.GetObject("objNotifyIcon.Icon"), System.Drawing.Icon)
        Me.objNotifyIcon.Text = "alreVan"
        Me.objNotifyIcon.Visible = True
        '
        'ChkAppStart
        '
        Me.ChkAppStart.AutoSize = True
        Me.ChkAppStart.Location = New System.Drawing.Point(129, 5)
        Me.ChkAppStart.Name = "ChkAppStart"
        Me.ChkAppStart.Size = New System.Drawing.Size(15, 14)
        Me.ChkAppStart.TabIndex = 10
        Me.ChkAppStart.TabStop = False
        Me.ChkAppStart.UseVisualStyleBackColor = True
        Me.ChkAppStart.Visible = False
        '
        'panName
        '
        Me.panName.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.panName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panName.Controls.Add((Me.cmdCopyName))
        Me.panName.Controls.Add((Me.txtFullName))
        Me.panName.Controls.Add((Me.Label3))
        Me.panName.Controls.Add((Me.txtFileFolderName))
        Me.panName.Controls.Add((Me.lblMode))
        Me.panName.Controls.Add((Me.txtChange))
        Me.panName.Controls.Add((Me.txtRead))
        Me.panName.Controls.Add((Me.cmdUpdate))
        Me.panName.Controls.Add((Me.cmdClosePanel))
        Me.panName.Location = New System.Drawing.Point(209, 24)
        Me.panName.Name = "panName"
        Me.panName.Size = New System.Drawing.Size(196, 130)
        Me.panName.TabIndex = 15
        '
        'txtFullName
        '
        Me.txtFullName.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtFullName.ForeColor = System.Drawing.Color.White
        Me.txtFullName.Location = New System.Drawing.Point(8, 106)
        Me.txtFullName.Name = "txtFullName"
        Me.txtFullName.ReadOnly = True
        Me.txtFullName.Size = New System.Drawing.Size(181, 19)
        Me.txtFullName.TabIndex = 12
        Me.txtFullName.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 12)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "↓ After Name"
        '
        'txtFileFolderName
        '
        Me.txtFileFolderName.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtFileFolderName.ForeColor = System.Drawing.Color.White
        Me.txtFileFolderName.Location = New System.Drawing.Point(8, 86)
        Me.txtFileFolderName.Name = "txtFileFolderName"
        Me.txtFileFolderName.ReadOnly = True
        Me.txtFileFolderName.Size = New System.Drawing.Size(181, 19)
        Me.txtFileFolderName.TabIndex = 10
        Me.txtFileFolderName.TabStop = False
        '
        'lblMode
        '
        Me.lblMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblMode.Location = New System.Drawing.Point(3, 4)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(78, 18)
        Me.lblMode.TabIndex = 9
        Me.lblMode.Text = "-"
        Me.lblMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtChange
        '
        Me.txtChange.BackColor = System.Drawing.Color.White
        Me.txtChange.ForeColor = System.Drawing.Color.Black
        Me.txtChange.Location = New System.Drawing.Point(8, 65)
        Me.txtChange.Name = "txtChange"
        Me.txtChange.Size = New System.Drawing.Size(181, 19)
        Me.txtChange.TabIndex = 8
        '
        'txtRead
        '
        Me.txtRead.BackColor = System.Drawing.Color.Navy
        Me.txtRead.ForeColor = System.Drawing.Color.White
        Me.txtRead.Location = New System.Drawing.Point(8, 28)
        Me.txtRead.Name = "txtRead"
        Me.txtRead.ReadOnly = True
        Me.txtRead.Size = New System.Drawing.Size(183, 19)
        Me.txtRead.TabIndex = 7
        Me.txtRead.TabStop = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(141, 6)
        '
        'frmOpenLink
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ClientSize = New System.Drawing.Size(417, 155)
        Me.Controls.Add((Me.panName))
        Me.Controls.Add((Me.TxtFolder))
        Me.Controls.Add((Me.lbl3))
        Me.Controls.Add((Me.lbl2))
        Me.Controls.Add((Me.lbl1))
        Me.Controls.Add((Me.ChkAppStart))
        Me.Controls.Add((Me.CmdHide))
        Me.Controls.Add((Me.Label2))
        Me.Controls.Add((Me.Label1))
        Me.Controls.Add((Me.CmdStartUp))
        Me.Controls.Add((Me.CmdClose))
        Me.Controls.Add((Me.LstFile))
        Me.Controls.Add((Me.LstFolder))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpenLink"
        Me.ShowInTaskbar = False
        Me.Text = "OpenLink"
        Me.objPopUpMenuFolder.ResumeLayout(False)
        Me.objPopUpMenuFile.ResumeLayout(False)
        Me.panName.ResumeLayout(False)
        Me.panName.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LstFolder As System.Windows.Forms.ListBox
    Friend WithEvents LstFile As System.Windows.Forms.ListBox
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents CmdStartUp As System.Windows.Forms.Button
    Friend WithEvents objPopUpMenuFolder As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents objMenu1Folder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objMenuAllFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objPopUpMenuFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents objMenu1File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objMenuAllFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents objNotifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents CmdHide As System.Windows.Forms.Button
    Friend WithEvents ChkAppStart As System.Windows.Forms.CheckBox
    Friend WithEvents lbl1 As System.Windows.Forms.Button
    Friend WithEvents lbl2 As System.Windows.Forms.Button
    Friend WithEvents lbl3 As System.Windows.Forms.Button
    Friend WithEvents objMenu1OpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TxtFolder As System.Windows.Forms.TextBox
    Friend WithEvents objMenu1FolderChangeName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objMenu1FileChangeName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents panName As System.Windows.Forms.Panel
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents cmdClosePanel As System.Windows.Forms.Button
    Friend WithEvents txtChange As System.Windows.Forms.TextBox
    Friend WithEvents txtRead As System.Windows.Forms.TextBox
    Friend WithEvents txtFileFolderName As System.Windows.Forms.TextBox
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFullName As System.Windows.Forms.TextBox
    Friend WithEvents cmdCopyName As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator

End Class
