<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.mainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenDirectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearTaskToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TechnicialSupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FeedbackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.checkboxKeepExif = New System.Windows.Forms.CheckBox()
        Me.lblQuality = New System.Windows.Forms.Label()
        Me.nudQuality = New System.Windows.Forms.NumericUpDown()
        Me.mainStatus = New System.Windows.Forms.StatusStrip()
        Me.lblItemsCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.popupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddFilesPopupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFolderPopupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearTaskPopupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendToPhoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblOutput = New System.Windows.Forms.Label()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnOpenFolder = New System.Windows.Forms.Button()
        Me.btnConvert = New System.Windows.Forms.Button()
        Me.lvItems = New System.Windows.Forms.ListView()
        Me.colFilename = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colFileSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colState = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.m_drag_tips = New HeicConverter.ucDragFileTips()
        Me.btnMessage = New HeicConverter.ucImageButton()
        Me.btnAccount = New HeicConverter.ucImageButton()
        Me.PanelItems = New HeicConverter.ucDragablePanel()
        Me.mainMenu.SuspendLayout()
        CType(Me.nudQuality, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mainStatus.SuspendLayout()
        Me.popupMenu.SuspendLayout()
        CType(Me.btnMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mainMenu
        '
        Me.mainMenu.BackColor = System.Drawing.Color.White
        Me.mainMenu.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.mainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.LanguageToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.mainMenu.Location = New System.Drawing.Point(0, 0)
        Me.mainMenu.Name = "mainMenu"
        Me.mainMenu.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.mainMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.mainMenu.Size = New System.Drawing.Size(544, 25)
        Me.mainMenu.TabIndex = 0
        Me.mainMenu.Text = "mainMenu"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenFilesToolStripMenuItem, Me.OpenDirectoryToolStripMenuItem, Me.ToolStripMenuItem1, Me.ClearTaskToolStripMenuItem, Me.ToolStripMenuItem3, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(39, 21)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenFilesToolStripMenuItem
        '
        Me.OpenFilesToolStripMenuItem.Name = "OpenFilesToolStripMenuItem"
        Me.OpenFilesToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.OpenFilesToolStripMenuItem.Text = "Open Files..."
        '
        'OpenDirectoryToolStripMenuItem
        '
        Me.OpenDirectoryToolStripMenuItem.Name = "OpenDirectoryToolStripMenuItem"
        Me.OpenDirectoryToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.OpenDirectoryToolStripMenuItem.Text = "Open Directory..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(171, 6)
        '
        'ClearTaskToolStripMenuItem
        '
        Me.ClearTaskToolStripMenuItem.Name = "ClearTaskToolStripMenuItem"
        Me.ClearTaskToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ClearTaskToolStripMenuItem.Text = "Clear task"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(171, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'LanguageToolStripMenuItem
        '
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        Me.LanguageToolStripMenuItem.Size = New System.Drawing.Size(77, 21)
        Me.LanguageToolStripMenuItem.Text = "Language"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TechnicialSupportToolStripMenuItem, Me.FeedbackToolStripMenuItem, Me.ToolStripMenuItem2, Me.CheckForUpdatesToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(47, 21)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'TechnicialSupportToolStripMenuItem
        '
        Me.TechnicialSupportToolStripMenuItem.Name = "TechnicialSupportToolStripMenuItem"
        Me.TechnicialSupportToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.TechnicialSupportToolStripMenuItem.Text = "Technicial Support"
        '
        'FeedbackToolStripMenuItem
        '
        Me.FeedbackToolStripMenuItem.Name = "FeedbackToolStripMenuItem"
        Me.FeedbackToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.FeedbackToolStripMenuItem.Text = "Feedback"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(189, 6)
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for updates..."
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.AboutToolStripMenuItem.Text = "About.."
        '
        'checkboxKeepExif
        '
        Me.checkboxKeepExif.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.checkboxKeepExif.AutoSize = True
        Me.checkboxKeepExif.Checked = True
        Me.checkboxKeepExif.CheckState = System.Windows.Forms.CheckState.Checked
        Me.checkboxKeepExif.Location = New System.Drawing.Point(16, 505)
        Me.checkboxKeepExif.Name = "checkboxKeepExif"
        Me.checkboxKeepExif.Size = New System.Drawing.Size(104, 19)
        Me.checkboxKeepExif.TabIndex = 3
        Me.checkboxKeepExif.Text = "Keep exif data"
        Me.checkboxKeepExif.UseVisualStyleBackColor = True
        '
        'lblQuality
        '
        Me.lblQuality.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblQuality.AutoSize = True
        Me.lblQuality.Location = New System.Drawing.Point(160, 505)
        Me.lblQuality.Name = "lblQuality"
        Me.lblQuality.Size = New System.Drawing.Size(47, 15)
        Me.lblQuality.TabIndex = 7
        Me.lblQuality.Text = "Quality:"
        '
        'nudQuality
        '
        Me.nudQuality.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudQuality.AutoSize = True
        Me.nudQuality.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudQuality.Location = New System.Drawing.Point(232, 505)
        Me.nudQuality.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudQuality.Name = "nudQuality"
        Me.nudQuality.Size = New System.Drawing.Size(84, 21)
        Me.nudQuality.TabIndex = 8
        Me.nudQuality.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudQuality.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'mainStatus
        '
        Me.mainStatus.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.mainStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblItemsCount})
        Me.mainStatus.Location = New System.Drawing.Point(0, 589)
        Me.mainStatus.Name = "mainStatus"
        Me.mainStatus.Size = New System.Drawing.Size(544, 22)
        Me.mainStatus.TabIndex = 9
        Me.mainStatus.Text = "StatusStrip1"
        '
        'lblItemsCount
        '
        Me.lblItemsCount.BackColor = System.Drawing.Color.Transparent
        Me.lblItemsCount.Name = "lblItemsCount"
        Me.lblItemsCount.Size = New System.Drawing.Size(57, 17)
        Me.lblItemsCount.Text = "10 items"
        '
        'popupMenu
        '
        Me.popupMenu.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.popupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddFilesPopupMenuItem, Me.OpenFolderPopupMenuItem, Me.ToolStripMenuItem4, Me.RemoveToolStripMenuItem, Me.ClearTaskPopupMenuItem, Me.ToolStripSeparator1, Me.ShareToolStripMenuItem, Me.EditToolStripMenuItem, Me.SendToPhoneToolStripMenuItem, Me.ToolStripSeparator2, Me.OpenFolderToolStripMenuItem, Me.PropertiesToolStripMenuItem})
        Me.popupMenu.Name = "popupMenu"
        Me.popupMenu.Size = New System.Drawing.Size(180, 220)
        '
        'AddFilesPopupMenuItem
        '
        Me.AddFilesPopupMenuItem.Name = "AddFilesPopupMenuItem"
        Me.AddFilesPopupMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.AddFilesPopupMenuItem.Text = "Add files..."
        '
        'OpenFolderPopupMenuItem
        '
        Me.OpenFolderPopupMenuItem.Name = "OpenFolderPopupMenuItem"
        Me.OpenFolderPopupMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.OpenFolderPopupMenuItem.Text = "Open folder..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(176, 6)
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.RemoveToolStripMenuItem.Text = "Remove"
        '
        'ClearTaskPopupMenuItem
        '
        Me.ClearTaskPopupMenuItem.Name = "ClearTaskPopupMenuItem"
        Me.ClearTaskPopupMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ClearTaskPopupMenuItem.Text = "Clear task"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(176, 6)
        '
        'ShareToolStripMenuItem
        '
        Me.ShareToolStripMenuItem.Name = "ShareToolStripMenuItem"
        Me.ShareToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ShareToolStripMenuItem.Text = "Share..."
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'SendToPhoneToolStripMenuItem
        '
        Me.SendToPhoneToolStripMenuItem.Name = "SendToPhoneToolStripMenuItem"
        Me.SendToPhoneToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.SendToPhoneToolStripMenuItem.Text = "Send to Phone"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(176, 6)
        '
        'OpenFolderToolStripMenuItem
        '
        Me.OpenFolderToolStripMenuItem.Name = "OpenFolderToolStripMenuItem"
        Me.OpenFolderToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.OpenFolderToolStripMenuItem.Text = "Open file location"
        '
        'PropertiesToolStripMenuItem
        '
        Me.PropertiesToolStripMenuItem.Name = "PropertiesToolStripMenuItem"
        Me.PropertiesToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.PropertiesToolStripMenuItem.Text = "Properties..."
        '
        'lblOutput
        '
        Me.lblOutput.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblOutput.AutoSize = True
        Me.lblOutput.Location = New System.Drawing.Point(13, 544)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(46, 15)
        Me.lblOutput.TabIndex = 12
        Me.lblOutput.Text = "Output:"
        '
        'txtOutput
        '
        Me.txtOutput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOutput.BackColor = System.Drawing.Color.White
        Me.txtOutput.Location = New System.Drawing.Point(66, 543)
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ReadOnly = True
        Me.txtOutput.Size = New System.Drawing.Size(176, 21)
        Me.txtOutput.TabIndex = 13
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.AutoSize = True
        Me.btnBrowse.Location = New System.Drawing.Point(229, 507)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(39, 41)
        Me.btnBrowse.TabIndex = 14
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.UseCompatibleTextRendering = True
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnOpenFolder
        '
        Me.btnOpenFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenFolder.AutoSize = True
        Me.btnOpenFolder.Location = New System.Drawing.Point(242, 513)
        Me.btnOpenFolder.Name = "btnOpenFolder"
        Me.btnOpenFolder.Size = New System.Drawing.Size(83, 39)
        Me.btnOpenFolder.TabIndex = 15
        Me.btnOpenFolder.Text = "Open"
        Me.btnOpenFolder.UseVisualStyleBackColor = True
        '
        'btnConvert
        '
        Me.btnConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConvert.AutoSize = True
        Me.btnConvert.Location = New System.Drawing.Point(425, 512)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(106, 39)
        Me.btnConvert.TabIndex = 16
        Me.btnConvert.Text = "Convert"
        Me.btnConvert.UseVisualStyleBackColor = True
        '
        'lvItems
        '
        Me.lvItems.AllowDrop = True
        Me.lvItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvItems.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFilename, Me.colFileSize, Me.colState})
        Me.lvItems.ContextMenuStrip = Me.popupMenu
        Me.lvItems.FullRowSelect = True
        Me.lvItems.HideSelection = False
        Me.lvItems.LargeImageList = Me.ImageList1
        Me.lvItems.Location = New System.Drawing.Point(12, 34)
        Me.lvItems.Name = "lvItems"
        Me.lvItems.Size = New System.Drawing.Size(520, 365)
        Me.lvItems.SmallImageList = Me.ImageList1
        Me.lvItems.TabIndex = 19
        Me.lvItems.UseCompatibleStateImageBehavior = False
        Me.lvItems.View = System.Windows.Forms.View.Details
        '
        'colFilename
        '
        Me.colFilename.Text = "Filename"
        Me.colFilename.Width = 336
        '
        'colFileSize
        '
        Me.colFileSize.Text = "Size"
        Me.colFileSize.Width = 97
        '
        'colState
        '
        Me.colState.Text = "State"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "list-fail.png")
        Me.ImageList1.Images.SetKeyName(1, "list-finish.png")
        Me.ImageList1.Images.SetKeyName(2, "list-waiting.png")
        Me.ImageList1.Images.SetKeyName(3, "loading.gif")
        '
        'm_drag_tips
        '
        Me.m_drag_tips.AllowDrop = True
        Me.m_drag_tips.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.m_drag_tips.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.m_drag_tips.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.m_drag_tips.Location = New System.Drawing.Point(63, 105)
        Me.m_drag_tips.Name = "m_drag_tips"
        Me.m_drag_tips.Size = New System.Drawing.Size(430, 244)
        Me.m_drag_tips.TabIndex = 20
        '
        'btnMessage
        '
        Me.btnMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMessage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMessage.Image = My.Resources.Resources.message
        Me.btnMessage.ImageMouseDown = My.Resources.Resources.message_down
        Me.btnMessage.ImageMouseHover = My.Resources.Resources.message_hover
        Me.btnMessage.ImageNormal = My.Resources.Resources.message
        Me.btnMessage.Location = New System.Drawing.Point(510, 9)
        Me.btnMessage.Name = "btnMessage"
        Me.btnMessage.Size = New System.Drawing.Size(20, 20)
        Me.btnMessage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.btnMessage.TabIndex = 18
        Me.btnMessage.TabStop = False
        '
        'btnAccount
        '
        Me.btnAccount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAccount.Image = My.Resources.Resources.account_normal
        Me.btnAccount.ImageMouseDown = My.Resources.Resources.account_down
        Me.btnAccount.ImageMouseHover = My.Resources.Resources.account_hover
        Me.btnAccount.ImageNormal = My.Resources.Resources.account_normal
        Me.btnAccount.Location = New System.Drawing.Point(475, 10)
        Me.btnAccount.Name = "btnAccount"
        Me.btnAccount.Size = New System.Drawing.Size(18, 18)
        Me.btnAccount.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnAccount.TabIndex = 17
        Me.btnAccount.TabStop = False
        '
        'PanelItems
        '
        Me.PanelItems.AllowDrop = True
        Me.PanelItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelItems.AutoScroll = True
        Me.PanelItems.BackColor = System.Drawing.Color.White
        Me.PanelItems.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelItems.ContextMenuStrip = Me.popupMenu
        Me.PanelItems.Location = New System.Drawing.Point(13, 405)
        Me.PanelItems.Name = "PanelItems"
        Me.PanelItems.Size = New System.Drawing.Size(518, 82)
        Me.PanelItems.TabIndex = 1
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(544, 611)
        Me.Controls.Add(Me.m_drag_tips)
        Me.Controls.Add(Me.lvItems)
        Me.Controls.Add(Me.btnMessage)
        Me.Controls.Add(Me.btnAccount)
        Me.Controls.Add(Me.btnConvert)
        Me.Controls.Add(Me.btnOpenFolder)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtOutput)
        Me.Controls.Add(Me.lblOutput)
        Me.Controls.Add(Me.mainStatus)
        Me.Controls.Add(Me.checkboxKeepExif)
        Me.Controls.Add(Me.nudQuality)
        Me.Controls.Add(Me.lblQuality)
        Me.Controls.Add(Me.PanelItems)
        Me.Controls.Add(Me.mainMenu)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MainMenuStrip = Me.mainMenu
        Me.MinimumSize = New System.Drawing.Size(560, 650)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zenvitor Free HEIC Converter"
        Me.mainMenu.ResumeLayout(False)
        Me.mainMenu.PerformLayout()
        CType(Me.nudQuality, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mainStatus.ResumeLayout(False)
        Me.mainStatus.PerformLayout()
        Me.popupMenu.ResumeLayout(False)
        CType(Me.btnMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnAccount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenDirectoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TechnicialSupportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FeedbackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LanguageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelItems As HeicConverter.ucDragablePanel
    Friend WithEvents checkboxKeepExif As System.Windows.Forms.CheckBox
    Friend WithEvents lblQuality As System.Windows.Forms.Label
    Friend WithEvents nudQuality As System.Windows.Forms.NumericUpDown
    Friend WithEvents mainStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents lblItemsCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ClearTaskToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents popupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddFilesPopupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFolderPopupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearTaskPopupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnOpenFolder As System.Windows.Forms.Button
    Friend WithEvents btnConvert As System.Windows.Forms.Button
    Friend WithEvents btnAccount As HeicConverter.ucImageButton
    Friend WithEvents btnMessage As HeicConverter.ucImageButton
    Friend WithEvents lvItems As System.Windows.Forms.ListView
    Friend WithEvents colFilename As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFileSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents colState As System.Windows.Forms.ColumnHeader
    Friend WithEvents m_drag_tips As HeicConverter.ucDragFileTips
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ShareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendToPhoneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

End Class
