Partial Public NotInheritable Class BuddyListForm
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BuddyListForm))
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.SystemMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewAwayItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AwayContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AwayMessageItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorOne = New System.Windows.Forms.ToolStripSeparator()
        Me.EditProfileItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupBuddyListItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditOptionsItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditPreferencesItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorTwo = New System.Windows.Forms.ToolStripSeparator()
        Me.LoadBuddyListItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveBuddyListItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorThree = New System.Windows.Forms.ToolStripSeparator()
        Me.SwitchScreenItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SignOffItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContactsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetBuddyInfoMainItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendImMainItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendInviteMainItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendGreetingMainItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeparatorFour = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainGroup = New System.Windows.Forms.GroupBox()
        Me.LogoPictureBox = New System.Windows.Forms.PictureBox()
        Me.MainButtonsPanel = New System.Windows.Forms.Panel()
        Me.SetupButton = New System.Windows.Forms.PictureBox()
        Me.AwayMsgButton = New System.Windows.Forms.PictureBox()
        Me.GetInfoButton = New System.Windows.Forms.PictureBox()
        Me.StartChatButton = New System.Windows.Forms.PictureBox()
        Me.StartImButton = New System.Windows.Forms.PictureBox()
        Me.ContactsTree = New System.Windows.Forms.TreeView()
        Me.ListContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.GetInfoItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendImItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendInviteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendGreetingItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IconList = New System.Windows.Forms.ImageList(Me.components)
        Me.RssTicker = New ScrollingLabel()
        Me.MainMenu.SuspendLayout()
        Me.AwayContextMenu.SuspendLayout()
        Me.MainGroup.SuspendLayout()
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainButtonsPanel.SuspendLayout()
        CType(Me.SetupButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AwayMsgButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GetInfoButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartChatButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartImButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ListContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SystemMenu, Me.ContactsMenu, Me.HelpMenu})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = ResourceStrings.GetString(-1846908372)
        Me.MainMenu.Size = New System.Drawing.Size(205, 24)
        Me.MainMenu.TabIndex = 1
        Me.MainMenu.Text = ResourceStrings.GetString(-1846908353)
        '
        'SystemMenu
        '
        Me.SystemMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewAwayItem, Me.EditProfileItem, Me.SetupBuddyListItem, Me.EditOptionsItem, Me.SeparatorTwo, Me.LoadBuddyListItem, Me.SaveBuddyListItem, Me.SeparatorThree, Me.SwitchScreenItem, Me.SignOffItem})
        Me.SystemMenu.Name = ResourceStrings.GetString(-1846908402)
        Me.SystemMenu.Size = New System.Drawing.Size(61, 20)
        Me.SystemMenu.Text = ResourceStrings.GetString(-1846908399)
        '
        'NewAwayItem
        '
        Me.NewAwayItem.DropDown = Me.AwayContextMenu
        Me.NewAwayItem.Name = ResourceStrings.GetString(-1846908316)
        Me.NewAwayItem.Size = New System.Drawing.Size(182, 22)
        Me.NewAwayItem.Text = ResourceStrings.GetString(-1846908351)
        '
        'AwayContextMenu
        '
        Me.AwayContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AwayMessageItem, Me.SeparatorOne})
        Me.AwayContextMenu.Name = ResourceStrings.GetString(-1846908242)
        Me.AwayContextMenu.OwnerItem = Me.NewAwayItem
        Me.AwayContextMenu.Size = New System.Drawing.Size(178, 32)
        '
        'AwayMessageItem
        '
        Me.AwayMessageItem.Name = ResourceStrings.GetString(-1846908234)
        Me.AwayMessageItem.Size = New System.Drawing.Size(177, 22)
        Me.AwayMessageItem.Text = ResourceStrings.GetString(-1846908272)
        '
        'SeparatorOne
        '
        Me.SeparatorOne.Name = ResourceStrings.GetString(-1846908167)
        Me.SeparatorOne.Size = New System.Drawing.Size(174, 6)
        '
        'EditProfileItem
        '
        Me.EditProfileItem.Name = ResourceStrings.GetString(-1846908224)
        Me.EditProfileItem.Size = New System.Drawing.Size(182, 22)
        Me.EditProfileItem.Text = ResourceStrings.GetString(-1846909635)
        '
        'SetupBuddyListItem
        '
        Me.SetupBuddyListItem.Name = ResourceStrings.GetString(-1846909686)
        Me.SetupBuddyListItem.Size = New System.Drawing.Size(182, 22)
        Me.SetupBuddyListItem.Text = ResourceStrings.GetString(-1846909596)
        '
        'EditOptionsItem
        '
        Me.EditOptionsItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditPreferencesItem})
        Me.EditOptionsItem.Name = ResourceStrings.GetString(-1846909619)
        Me.EditOptionsItem.Size = New System.Drawing.Size(182, 22)
        Me.EditOptionsItem.Text = ResourceStrings.GetString(-1846909526)
        '
        'EditPreferencesItem
        '
        Me.EditPreferencesItem.Name = ResourceStrings.GetString(-1846909513)
        Me.EditPreferencesItem.Size = New System.Drawing.Size(158, 22)
        Me.EditPreferencesItem.Text = ResourceStrings.GetString(-1846909552)
        '
        'SeparatorTwo
        '
        Me.SeparatorTwo.Name = ResourceStrings.GetString(-1846909447)
        Me.SeparatorTwo.Size = New System.Drawing.Size(179, 6)
        '
        'LoadBuddyListItem
        '
        Me.LoadBuddyListItem.Name = ResourceStrings.GetString(-1846909504)
        Me.LoadBuddyListItem.Size = New System.Drawing.Size(182, 22)
        Me.LoadBuddyListItem.Text = ResourceStrings.GetString(-1846909893)
        '
        'SaveBuddyListItem
        '
        Me.SaveBuddyListItem.Name = ResourceStrings.GetString(-1846909947)
        Me.SaveBuddyListItem.Size = New System.Drawing.Size(182, 22)
        Me.SaveBuddyListItem.Text = ResourceStrings.GetString(-1846909856)
        '
        'SeparatorThree
        '
        Me.SeparatorThree.Name = ResourceStrings.GetString(-1846909878)
        Me.SeparatorThree.Size = New System.Drawing.Size(179, 6)
        '
        'SwitchScreenItem
        '
        Me.SwitchScreenItem.Name = ResourceStrings.GetString(-1846909871)
        Me.SwitchScreenItem.Size = New System.Drawing.Size(182, 22)
        Me.SwitchScreenItem.Text = ResourceStrings.GetString(-1846909811)
        '
        'SignOffItem
        '
        Me.SignOffItem.Name = ResourceStrings.GetString(-1846909804)
        Me.SignOffItem.Size = New System.Drawing.Size(182, 22)
        Me.SignOffItem.Text = ResourceStrings.GetString(-1846909707)
        '
        'ContactsMenu
        '
        Me.ContactsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetBuddyInfoMainItem, Me.SendImMainItem, Me.SendInviteMainItem, Me.SendGreetingMainItem, Me.SeparatorFour})
        Me.ContactsMenu.Name = ResourceStrings.GetString(-1846909754)
        Me.ContactsMenu.Size = New System.Drawing.Size(55, 20)
        Me.ContactsMenu.Text = ResourceStrings.GetString(-1846909144)
        '
        'GetBuddyInfoMainItem
        '
        Me.GetBuddyInfoMainItem.Name = ResourceStrings.GetString(-1846909125)
        Me.GetBuddyInfoMainItem.Size = New System.Drawing.Size(188, 22)
        Me.GetBuddyInfoMainItem.Text = ResourceStrings.GetString(-1846909162)
        '
        'SendImMainItem
        '
        Me.SendImMainItem.Name = ResourceStrings.GetString(-1846909087)
        Me.SendImMainItem.Size = New System.Drawing.Size(188, 22)
        Me.SendImMainItem.Text = ResourceStrings.GetString(-1846909098)
        '
        'SendInviteMainItem
        '
        Me.SendInviteMainItem.Name = ResourceStrings.GetString(-1846908997)
        Me.SendInviteMainItem.Size = New System.Drawing.Size(188, 22)
        Me.SendInviteMainItem.Text = ResourceStrings.GetString(-1846909040)
        '
        'SendGreetingMainItem
        '
        Me.SendGreetingMainItem.Name = ResourceStrings.GetString(-1846908939)
        Me.SendGreetingMainItem.Size = New System.Drawing.Size(188, 22)
        Me.SendGreetingMainItem.Text = ResourceStrings.GetString(-1846909394)
        '
        'SeparatorFour
        '
        Me.SeparatorFour.Name = ResourceStrings.GetString(-1846909385)
        Me.SeparatorFour.Size = New System.Drawing.Size(185, 6)
        '
        'HelpMenu
        '
        Me.HelpMenu.Name = ResourceStrings.GetString(-1846909410)
        Me.HelpMenu.Size = New System.Drawing.Size(44, 20)
        Me.HelpMenu.Text = ResourceStrings.GetString(-1846909342)
        '
        'MainGroup
        '
        Me.MainGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainGroup.Controls.Add(Me.LogoPictureBox)
        Me.MainGroup.Controls.Add(Me.MainButtonsPanel)
        Me.MainGroup.Controls.Add(Me.ContactsTree)
        Me.MainGroup.Location = New System.Drawing.Point(0, 27)
        Me.MainGroup.Name = ResourceStrings.GetString(-1846909321)
        Me.MainGroup.Size = New System.Drawing.Size(203, 412)
        Me.MainGroup.TabIndex = 4
        Me.MainGroup.TabStop = False
        '
        'LogoPictureBox
        '
        Me.LogoPictureBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LogoPictureBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.LogoPictureBox.BackgroundImage = CType(resources.GetObject(ResourceStrings.GetString(-1846909367)), System.Drawing.Image)
        Me.LogoPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.LogoPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LogoPictureBox.Location = New System.Drawing.Point(6, 10)
        Me.LogoPictureBox.Name = ResourceStrings.GetString(-1846908693)
        Me.LogoPictureBox.Size = New System.Drawing.Size(191, 66)
        Me.LogoPictureBox.TabIndex = 5
        Me.LogoPictureBox.TabStop = False
        '
        'MainButtonsPanel
        '
        Me.MainButtonsPanel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MainButtonsPanel.Controls.Add(Me.SetupButton)
        Me.MainButtonsPanel.Controls.Add(Me.AwayMsgButton)
        Me.MainButtonsPanel.Controls.Add(Me.GetInfoButton)
        Me.MainButtonsPanel.Controls.Add(Me.StartChatButton)
        Me.MainButtonsPanel.Controls.Add(Me.StartImButton)
        Me.MainButtonsPanel.Location = New System.Drawing.Point(6, 347)
        Me.MainButtonsPanel.Name = ResourceStrings.GetString(-1846909273)
        Me.MainButtonsPanel.Size = New System.Drawing.Size(191, 49)
        Me.MainButtonsPanel.TabIndex = 4
        '
        'SetupButton
        '
        Me.SetupButton.Image = CType(resources.GetObject(ResourceStrings.GetString(-1846909261)), System.Drawing.Image)
        Me.SetupButton.Location = New System.Drawing.Point(151, 1)
        Me.SetupButton.Name = ResourceStrings.GetString(-1846909281)
        Me.SetupButton.Size = New System.Drawing.Size(29, 46)
        Me.SetupButton.TabIndex = 12
        Me.SetupButton.TabStop = False
        '
        'AwayMsgButton
        '
        Me.AwayMsgButton.ContextMenuStrip = Me.AwayContextMenu
        Me.AwayMsgButton.Image = CType(resources.GetObject(ResourceStrings.GetString(-1846909295)), System.Drawing.Image)
        Me.AwayMsgButton.Location = New System.Drawing.Point(116, 1)
        Me.AwayMsgButton.Name = ResourceStrings.GetString(-1846909189)
        Me.AwayMsgButton.Size = New System.Drawing.Size(29, 46)
        Me.AwayMsgButton.TabIndex = 11
        Me.AwayMsgButton.TabStop = False
        '
        'GetInfoButton
        '
        Me.GetInfoButton.Image = CType(resources.GetObject(ResourceStrings.GetString(-1846909237)), System.Drawing.Image)
        Me.GetInfoButton.Location = New System.Drawing.Point(81, 1)
        Me.GetInfoButton.Name = ResourceStrings.GetString(-1846909227)
        Me.GetInfoButton.Size = New System.Drawing.Size(29, 46)
        Me.GetInfoButton.TabIndex = 10
        Me.GetInfoButton.TabStop = False
        '
        'StartChatButton
        '
        Me.StartChatButton.Image = CType(resources.GetObject(ResourceStrings.GetString(-1846910683)), System.Drawing.Image)
        Me.StartChatButton.Location = New System.Drawing.Point(46, 1)
        Me.StartChatButton.Name = ResourceStrings.GetString(-1846910707)
        Me.StartChatButton.Size = New System.Drawing.Size(29, 46)
        Me.StartChatButton.TabIndex = 9
        Me.StartChatButton.TabStop = False
        '
        'StartImButton
        '
        Me.StartImButton.Image = CType(resources.GetObject(ResourceStrings.GetString(-1846910693)), System.Drawing.Image)
        Me.StartImButton.Location = New System.Drawing.Point(11, 1)
        Me.StartImButton.Name = ResourceStrings.GetString(-1846910621)
        Me.StartImButton.Size = New System.Drawing.Size(29, 46)
        Me.StartImButton.TabIndex = 8
        Me.StartImButton.TabStop = False
        '
        'ContactsTree
        '
        Me.ContactsTree.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ContactsTree.ContextMenuStrip = Me.ListContextMenu
        Me.ContactsTree.ImageIndex = 0
        Me.ContactsTree.ImageList = Me.IconList
        Me.ContactsTree.Indent = 10
        Me.ContactsTree.Location = New System.Drawing.Point(6, 82)
        Me.ContactsTree.Name = ResourceStrings.GetString(-1846907724)
        Me.ContactsTree.SelectedImageIndex = 0
        Me.ContactsTree.ShowLines = False
        Me.ContactsTree.Size = New System.Drawing.Size(191, 260)
        Me.ContactsTree.TabIndex = 3
        '
        'ListContextMenu
        '
        Me.ListContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GetInfoItem, Me.SendImItem, Me.SendInviteItem, Me.SendGreetingItem})
        Me.ListContextMenu.Name = ResourceStrings.GetString(-1846910607)
        Me.ListContextMenu.Size = New System.Drawing.Size(189, 92)
        '
        'GetInfoItem
        '
        Me.GetInfoItem.Name = ResourceStrings.GetString(-1846910626)
        Me.GetInfoItem.Size = New System.Drawing.Size(188, 22)
        Me.GetInfoItem.Text = ResourceStrings.GetString(-1846909162)
        '
        'SendImItem
        '
        Me.SendImItem.Name = ResourceStrings.GetString(-1846910534)
        Me.SendImItem.Size = New System.Drawing.Size(188, 22)
        Me.SendImItem.Text = ResourceStrings.GetString(-1846909098)
        '
        'SendInviteItem
        '
        Me.SendInviteItem.Name = ResourceStrings.GetString(-1846910576)
        Me.SendInviteItem.Size = New System.Drawing.Size(188, 22)
        Me.SendInviteItem.Text = ResourceStrings.GetString(-1846909040)
        '
        'SendGreetingItem
        '
        Me.SendGreetingItem.Name = ResourceStrings.GetString(-1846910522)
        Me.SendGreetingItem.Size = New System.Drawing.Size(188, 22)
        Me.SendGreetingItem.Text = ResourceStrings.GetString(-1846909394)
        '
        'IconList
        '
        Me.IconList.ImageStream = CType(resources.GetObject(ResourceStrings.GetString(-1846910944)), System.Windows.Forms.ImageListStreamer)
        Me.IconList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconList.Images.SetKeyName(0, ResourceStrings.GetString(-1846910969))
        Me.IconList.Images.SetKeyName(1, ResourceStrings.GetString(-1846910956))
        Me.IconList.Images.SetKeyName(2, ResourceStrings.GetString(-1846910877))
        Me.IconList.Images.SetKeyName(3, ResourceStrings.GetString(-1846910864))
        '
        'RssTicker
        '
        Me.RssTicker.TickerText = String.Empty
        Me.RssTicker.Location = New System.Drawing.Point(6, 445)
        Me.RssTicker.TickerOffset = 0
        Me.RssTicker.Name = ResourceStrings.GetString(-1846910883)
        Me.RssTicker.ScrollStep = -1.0!
        Me.RssTicker.Size = New System.Drawing.Size(191, 23)
        Me.RssTicker.TabIndex = 6
        Me.RssTicker.Direction = ScrollingLabel.ScrollDirection.RightToLeft
        '
        'BuddyListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(205, 475)
        Me.Controls.Add(Me.RssTicker)
        Me.Controls.Add(Me.MainGroup)
        Me.Controls.Add(Me.MainMenu)
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = ResourceStrings.GetString(-1846910803)
        Me.Text = ResourceStrings.GetString(-1846910787)
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.AwayContextMenu.ResumeLayout(False)
        Me.MainGroup.ResumeLayout(False)
        CType(Me.LogoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainButtonsPanel.ResumeLayout(False)
        CType(Me.SetupButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AwayMsgButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GetInfoButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartChatButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartImButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ListContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private MainMenu As System.Windows.Forms.MenuStrip
    Private SystemMenu As System.Windows.Forms.ToolStripMenuItem
    Private ContactsMenu As System.Windows.Forms.ToolStripMenuItem
    Private HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Private MainGroup As System.Windows.Forms.GroupBox
    Public WithEvents ContactsTree As System.Windows.Forms.TreeView
    Friend WithEvents MainButtonsPanel As System.Windows.Forms.Panel
    Private WithEvents SetupButton As System.Windows.Forms.PictureBox
    Private WithEvents AwayMsgButton As System.Windows.Forms.PictureBox
    Private WithEvents GetInfoButton As System.Windows.Forms.PictureBox
    Private WithEvents StartChatButton As System.Windows.Forms.PictureBox
    Private WithEvents StartImButton As System.Windows.Forms.PictureBox
    Friend WithEvents AwayMessageItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents IconList As System.Windows.Forms.ImageList
    Friend WithEvents NewAwayItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditProfileItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetupBuddyListItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditOptionsItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LoadBuddyListItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveBuddyListItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorThree As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SwitchScreenItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SignOffItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GetInfoItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendImItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendInviteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendGreetingItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogoPictureBox As System.Windows.Forms.PictureBox
    Public WithEvents AwayContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EditPreferencesItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetBuddyInfoMainItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendImMainItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendInviteMainItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SendGreetingMainItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorFour As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RssTicker As ScrollingLabel

End Class
