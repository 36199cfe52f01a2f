Partial Public NotInheritable Class SettingsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim tn3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode(ResourceStrings.GetString(-1846911266))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lb_SettingItems = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.AutoSignOnCheckBox = New System.Windows.Forms.CheckBox()
        Me.SavePasswordCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.t_serverport = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.t_serverhost = New System.Windows.Forms.TextBox()
        Me.checkBox4 = New System.Windows.Forms.CheckBox()
        Me.checkBox5 = New System.Windows.Forms.CheckBox()
        Me.checkBox6 = New System.Windows.Forms.CheckBox()
        Me.c_Savesettings = New System.Windows.Forms.Button()
        Me.c_cancelsettings = New System.Windows.Forms.Button()
        Me.c_saveok = New System.Windows.Forms.Button()
        Me.SignOnPanel = New System.Windows.Forms.Panel()
        Me.BuddyIconsPanel = New System.Windows.Forms.Panel()
        Me.BuddyActionsGroup = New System.Windows.Forms.GroupBox()
        Me.BuddyIconsGroup = New System.Windows.Forms.GroupBox()
        Me.ClearAllIconsButton = New System.Windows.Forms.Button()
        Me.ClearIconButton = New System.Windows.Forms.Button()
        Me.BrowseIconButton = New System.Windows.Forms.Button()
        Me.IconHintLabel = New System.Windows.Forms.Label()
        Me.IconPreviewBox = New System.Windows.Forms.PictureBox()
        Me.BuddyIconTree = New System.Windows.Forms.TreeView()
        Me.BuddyIconsTitle = New System.Windows.Forms.Label()
        Me.IconFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.ImChatPanel = New System.Windows.Forms.Panel()
        Me.ImChatOptionsGroup = New System.Windows.Forms.GroupBox()
        Me.LogConversationsCheckBox = New System.Windows.Forms.CheckBox()
        Me.ImChatOption11 = New System.Windows.Forms.CheckBox()
        Me.ImChatOption10 = New System.Windows.Forms.CheckBox()
        Me.ImChatOption9 = New System.Windows.Forms.CheckBox()
        Me.ImChatOption8 = New System.Windows.Forms.CheckBox()
        Me.ImChatOption7 = New System.Windows.Forms.CheckBox()
        Me.ImChatOption2 = New System.Windows.Forms.CheckBox()
        Me.ImChatOption1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SignOnPanel.SuspendLayout()
        Me.BuddyIconsPanel.SuspendLayout()
        Me.BuddyIconsGroup.SuspendLayout()
        CType(Me.IconPreviewBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ImChatPanel.SuspendLayout()
        Me.ImChatOptionsGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 12)
        Me.Label1.Name = ResourceStrings.GetString(-1846911361)
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = ResourceStrings.GetString(-1846912730)
        '
        'lb_SettingItems
        '
        Me.lb_SettingItems.FormattingEnabled = True
        Me.lb_SettingItems.Items.AddRange(New Object() {ResourceStrings.GetString(-1846912713), ResourceStrings.GetString(-1846912762), String.Empty, ResourceStrings.GetString(-1846912748), ResourceStrings.GetString(-1846912666), String.Empty, ResourceStrings.GetString(-1846912645)})
        Me.lb_SettingItems.Location = New System.Drawing.Point(12, 28)
        Me.lb_SettingItems.Name = ResourceStrings.GetString(-1846912695)
        Me.lb_SettingItems.Size = New System.Drawing.Size(102, 342)
        Me.lb_SettingItems.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox3)
        Me.GroupBox1.Controls.Add(Me.AutoSignOnCheckBox)
        Me.GroupBox1.Controls.Add(Me.SavePasswordCheckBox)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 30)
        Me.GroupBox1.Name = ResourceStrings.GetString(-1846908073)
        Me.GroupBox1.Size = New System.Drawing.Size(398, 99)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = ResourceStrings.GetString(-1846907942)
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(17, 67)
        Me.CheckBox3.Name = ResourceStrings.GetString(-1846912685)
        Me.CheckBox3.Size = New System.Drawing.Size(193, 17)
        Me.CheckBox3.TabIndex = 2
        Me.CheckBox3.Text = ResourceStrings.GetString(-1846912605)
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'AutoSignOnCheckBox
        '
        Me.AutoSignOnCheckBox.AutoSize = True
        Me.AutoSignOnCheckBox.Location = New System.Drawing.Point(17, 44)
        Me.AutoSignOnCheckBox.Name = ResourceStrings.GetString(-1846912613)
        Me.AutoSignOnCheckBox.Size = New System.Drawing.Size(223, 17)
        Me.AutoSignOnCheckBox.TabIndex = 1
        Me.AutoSignOnCheckBox.Text = ResourceStrings.GetString(-1846912536)
        Me.AutoSignOnCheckBox.UseVisualStyleBackColor = True
        '
        'SavePasswordCheckBox
        '
        Me.SavePasswordCheckBox.AutoSize = True
        Me.SavePasswordCheckBox.Checked = True
        Me.SavePasswordCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SavePasswordCheckBox.Location = New System.Drawing.Point(17, 21)
        Me.SavePasswordCheckBox.Name = ResourceStrings.GetString(-1846911485)
        Me.SavePasswordCheckBox.Size = New System.Drawing.Size(100, 17)
        Me.SavePasswordCheckBox.TabIndex = 0
        Me.SavePasswordCheckBox.Text = ResourceStrings.GetString(-1846911469)
        Me.SavePasswordCheckBox.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font(ResourceStrings.GetString(-1846908443), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, -1)
        Me.Label2.Name = ResourceStrings.GetString(-1846904893)
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = ResourceStrings.GetString(-1846912762)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.t_serverport)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.t_serverhost)
        Me.GroupBox2.Location = New System.Drawing.Point(19, 135)
        Me.GroupBox2.Name = ResourceStrings.GetString(-1846912552)
        Me.GroupBox2.Size = New System.Drawing.Size(398, 84)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = ResourceStrings.GetString(-1846912984)
        '
        't_serverport
        '
        Me.t_serverport.Location = New System.Drawing.Point(210, 30)
        Me.t_serverport.Name = ResourceStrings.GetString(-1846912969)
        Me.t_serverport.Size = New System.Drawing.Size(69, 20)
        Me.t_serverport.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(175, 33)
        Me.Label4.Name = ResourceStrings.GetString(-1846905279)
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = ResourceStrings.GetString(-1846913020)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 33)
        Me.Label3.Name = ResourceStrings.GetString(-1846905115)
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = ResourceStrings.GetString(-1846913000)
        '
        't_serverhost
        '
        Me.t_serverhost.Location = New System.Drawing.Point(47, 30)
        Me.t_serverhost.Name = ResourceStrings.GetString(-1846912916)
        Me.t_serverhost.Size = New System.Drawing.Size(122, 20)
        Me.t_serverhost.TabIndex = 0
        '
        'checkBox4
        '
        Me.checkBox4.AutoSize = True
        Me.checkBox4.Location = New System.Drawing.Point(36, 248)
        Me.checkBox4.Name = ResourceStrings.GetString(-1846912903)
        Me.checkBox4.Size = New System.Drawing.Size(215, 17)
        Me.checkBox4.TabIndex = 3
        Me.checkBox4.Text = ResourceStrings.GetString(-1846912951)
        Me.checkBox4.UseVisualStyleBackColor = True
        '
        'checkBox5
        '
        Me.checkBox5.AutoSize = True
        Me.checkBox5.Location = New System.Drawing.Point(36, 271)
        Me.checkBox5.Name = ResourceStrings.GetString(-1846912834)
        Me.checkBox5.Size = New System.Drawing.Size(143, 17)
        Me.checkBox5.TabIndex = 5
        Me.checkBox5.Text = ResourceStrings.GetString(-1846912882)
        Me.checkBox5.UseVisualStyleBackColor = True
        '
        'checkBox6
        '
        Me.checkBox6.AutoSize = True
        Me.checkBox6.Location = New System.Drawing.Point(36, 294)
        Me.checkBox6.Name = ResourceStrings.GetString(-1846912880)
        Me.checkBox6.Size = New System.Drawing.Size(142, 17)
        Me.checkBox6.TabIndex = 6
        Me.checkBox6.Text = ResourceStrings.GetString(-1846912800)
        Me.checkBox6.UseVisualStyleBackColor = True
        '
        'c_Savesettings
        '
        Me.c_Savesettings.Location = New System.Drawing.Point(466, 366)
        Me.c_Savesettings.Name = ResourceStrings.GetString(-1846912831)
        Me.c_Savesettings.Size = New System.Drawing.Size(84, 24)
        Me.c_Savesettings.TabIndex = 7
        Me.c_Savesettings.Text = ResourceStrings.GetString(-1846912212)
        Me.c_Savesettings.UseVisualStyleBackColor = True
        '
        'c_cancelsettings
        '
        Me.c_cancelsettings.Location = New System.Drawing.Point(376, 366)
        Me.c_cancelsettings.Name = ResourceStrings.GetString(-1846912224)
        Me.c_cancelsettings.Size = New System.Drawing.Size(84, 24)
        Me.c_cancelsettings.TabIndex = 8
        Me.c_cancelsettings.Text = ResourceStrings.GetString(-1846907886)
        Me.c_cancelsettings.UseVisualStyleBackColor = True
        '
        'c_saveok
        '
        Me.c_saveok.Location = New System.Drawing.Point(286, 366)
        Me.c_saveok.Name = ResourceStrings.GetString(-1846912247)
        Me.c_saveok.Size = New System.Drawing.Size(84, 24)
        Me.c_saveok.TabIndex = 9
        Me.c_saveok.Text = ResourceStrings.GetString(-1846912230)
        Me.c_saveok.UseVisualStyleBackColor = True
        '
        'SignOnPanel
        '
        Me.SignOnPanel.Controls.Add(Me.GroupBox1)
        Me.SignOnPanel.Controls.Add(Me.Label2)
        Me.SignOnPanel.Controls.Add(Me.GroupBox2)
        Me.SignOnPanel.Controls.Add(Me.checkBox4)
        Me.SignOnPanel.Controls.Add(Me.checkBox6)
        Me.SignOnPanel.Controls.Add(Me.checkBox5)
        Me.SignOnPanel.Location = New System.Drawing.Point(120, 12)
        Me.SignOnPanel.Name = ResourceStrings.GetString(-1846912239)
        Me.SignOnPanel.Size = New System.Drawing.Size(457, 348)
        Me.SignOnPanel.TabIndex = 10
        '
        'BuddyIconsPanel
        '
        Me.BuddyIconsPanel.Controls.Add(Me.BuddyActionsGroup)
        Me.BuddyIconsPanel.Controls.Add(Me.BuddyIconsGroup)
        Me.BuddyIconsPanel.Controls.Add(Me.BuddyIconsTitle)
        Me.BuddyIconsPanel.Location = New System.Drawing.Point(120, 11)
        Me.BuddyIconsPanel.Name = ResourceStrings.GetString(-1846912129)
        Me.BuddyIconsPanel.Size = New System.Drawing.Size(457, 349)
        Me.BuddyIconsPanel.TabIndex = 11
        Me.BuddyIconsPanel.Visible = False
        '
        'BuddyActionsGroup
        '
        Me.BuddyActionsGroup.Location = New System.Drawing.Point(25, 249)
        Me.BuddyActionsGroup.Name = ResourceStrings.GetString(-1846912180)
        Me.BuddyActionsGroup.Size = New System.Drawing.Size(183, 97)
        Me.BuddyActionsGroup.TabIndex = 2
        Me.BuddyActionsGroup.TabStop = False
        Me.BuddyActionsGroup.Text = ResourceStrings.GetString(-1846912164)
        '
        'BuddyIconsGroup
        '
        Me.BuddyIconsGroup.Controls.Add(Me.ClearAllIconsButton)
        Me.BuddyIconsGroup.Controls.Add(Me.ClearIconButton)
        Me.BuddyIconsGroup.Controls.Add(Me.BrowseIconButton)
        Me.BuddyIconsGroup.Controls.Add(Me.IconHintLabel)
        Me.BuddyIconsGroup.Controls.Add(Me.IconPreviewBox)
        Me.BuddyIconsGroup.Controls.Add(Me.BuddyIconTree)
        Me.BuddyIconsGroup.Location = New System.Drawing.Point(25, 20)
        Me.BuddyIconsGroup.Name = ResourceStrings.GetString(-1846912072)
        Me.BuddyIconsGroup.Size = New System.Drawing.Size(183, 223)
        Me.BuddyIconsGroup.TabIndex = 1
        Me.BuddyIconsGroup.TabStop = False
        Me.BuddyIconsGroup.Text = ResourceStrings.GetString(-1846912120)
        '
        'ClearAllIconsButton
        '
        Me.ClearAllIconsButton.Location = New System.Drawing.Point(5, 193)
        Me.ClearAllIconsButton.Name = ResourceStrings.GetString(-1846912024)
        Me.ClearAllIconsButton.Size = New System.Drawing.Size(172, 23)
        Me.ClearAllIconsButton.TabIndex = 5
        Me.ClearAllIconsButton.Text = ResourceStrings.GetString(-1846912011)
        Me.ClearAllIconsButton.UseVisualStyleBackColor = True
        '
        'ClearIconButton
        '
        Me.ClearIconButton.Location = New System.Drawing.Point(102, 164)
        Me.ClearIconButton.Name = ResourceStrings.GetString(-1846912039)
        Me.ClearIconButton.Size = New System.Drawing.Size(75, 23)
        Me.ClearIconButton.TabIndex = 4
        Me.ClearIconButton.Text = ResourceStrings.GetString(-1846912471)
        Me.ClearIconButton.UseVisualStyleBackColor = True
        '
        'BrowseIconButton
        '
        Me.BrowseIconButton.Location = New System.Drawing.Point(102, 135)
        Me.BrowseIconButton.Name = ResourceStrings.GetString(-1846912451)
        Me.BrowseIconButton.Size = New System.Drawing.Size(75, 23)
        Me.BrowseIconButton.TabIndex = 3
        Me.BrowseIconButton.Text = ResourceStrings.GetString(-1846912500)
        Me.BrowseIconButton.UseVisualStyleBackColor = True
        '
        'IconHintLabel
        '
        Me.IconHintLabel.AutoSize = True
        Me.IconHintLabel.Location = New System.Drawing.Point(3, 116)
        Me.IconHintLabel.Name = ResourceStrings.GetString(-1846907537)
        Me.IconHintLabel.Size = New System.Drawing.Size(145, 13)
        Me.IconHintLabel.TabIndex = 2
        Me.IconHintLabel.Text = ResourceStrings.GetString(-1846912484)
        '
        'IconPreviewBox
        '
        Me.IconPreviewBox.Location = New System.Drawing.Point(5, 135)
        Me.IconPreviewBox.Name = ResourceStrings.GetString(-1846912392)
        Me.IconPreviewBox.Size = New System.Drawing.Size(48, 48)
        Me.IconPreviewBox.TabIndex = 1
        Me.IconPreviewBox.TabStop = False
        '
        'BuddyIconTree
        '
        Me.BuddyIconTree.Location = New System.Drawing.Point(6, 19)
        Me.BuddyIconTree.Name = ResourceStrings.GetString(-1846912443)
        tn3.Name = ResourceStrings.GetString(-1846912427)
        tn3.Text = ResourceStrings.GetString(-1846911266)
        Me.BuddyIconTree.Nodes.AddRange(New System.Windows.Forms.TreeNode() {tn3})
        Me.BuddyIconTree.ShowLines = False
        Me.BuddyIconTree.Size = New System.Drawing.Size(171, 91)
        Me.BuddyIconTree.TabIndex = 0
        '
        'BuddyIconsTitle
        '
        Me.BuddyIconsTitle.AutoSize = True
        Me.BuddyIconsTitle.Font = New System.Drawing.Font(ResourceStrings.GetString(-1846908443), 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BuddyIconsTitle.Location = New System.Drawing.Point(3, 1)
        Me.BuddyIconsTitle.Name = ResourceStrings.GetString(-1846907526)
        Me.BuddyIconsTitle.Size = New System.Drawing.Size(77, 13)
        Me.BuddyIconsTitle.TabIndex = 0
        Me.BuddyIconsTitle.Text = ResourceStrings.GetString(-1846912645)
        '
        'IconFileDialog
        '
        ' The placeholder of the hidden filter has no pattern part, so the image pattern follows it.
        Me.IconFileDialog.Filter = ResourceStrings.GetString(-1846912343) & "|*.bmp;*.gif;*.jpg;*.png;*.ico"
        '
        'ImChatPanel
        '
        Me.ImChatPanel.Controls.Add(Me.ImChatOptionsGroup)
        Me.ImChatPanel.Location = New System.Drawing.Point(120, 11)
        Me.ImChatPanel.Name = ResourceStrings.GetString(-1846912380)
        Me.ImChatPanel.Size = New System.Drawing.Size(457, 349)
        Me.ImChatPanel.TabIndex = 12
        Me.ImChatPanel.Visible = False
        '
        'ImChatOptionsGroup
        '
        Me.ImChatOptionsGroup.Controls.Add(Me.LogConversationsCheckBox)
        Me.ImChatOptionsGroup.Controls.Add(Me.ImChatOption11)
        Me.ImChatOptionsGroup.Controls.Add(Me.ImChatOption10)
        Me.ImChatOptionsGroup.Controls.Add(Me.ImChatOption9)
        Me.ImChatOptionsGroup.Controls.Add(Me.ImChatOption8)
        Me.ImChatOptionsGroup.Controls.Add(Me.ImChatOption7)
        Me.ImChatOptionsGroup.Controls.Add(Me.ImChatOption2)
        Me.ImChatOptionsGroup.Controls.Add(Me.ImChatOption1)
        Me.ImChatOptionsGroup.Location = New System.Drawing.Point(8, 24)
        Me.ImChatOptionsGroup.Name = ResourceStrings.GetString(-1846912363)
        Me.ImChatOptionsGroup.Size = New System.Drawing.Size(200, 265)
        Me.ImChatOptionsGroup.TabIndex = 0
        Me.ImChatOptionsGroup.TabStop = False
        Me.ImChatOptionsGroup.Text = ResourceStrings.GetString(-1846912283)
        '
        'LogConversationsCheckBox
        '
        Me.LogConversationsCheckBox.AutoSize = True
        Me.LogConversationsCheckBox.Location = New System.Drawing.Point(11, 228)
        Me.LogConversationsCheckBox.Name = ResourceStrings.GetString(-1846912267)
        Me.LogConversationsCheckBox.Size = New System.Drawing.Size(136, 17)
        Me.LogConversationsCheckBox.TabIndex = 7
        Me.LogConversationsCheckBox.Text = ResourceStrings.GetString(-1846912317)
        Me.LogConversationsCheckBox.UseVisualStyleBackColor = True
        '
        'ImChatOption11
        '
        Me.ImChatOption11.AutoSize = True
        Me.ImChatOption11.Location = New System.Drawing.Point(11, 205)
        Me.ImChatOption11.Name = ResourceStrings.GetString(-1846913756)
        Me.ImChatOption11.Size = New System.Drawing.Size(120, 17)
        Me.ImChatOption11.TabIndex = 6
        Me.ImChatOption11.Text = ResourceStrings.GetString(-1846913741)
        Me.ImChatOption11.UseVisualStyleBackColor = True
        '
        'ImChatOption10
        '
        Me.ImChatOption10.AutoSize = True
        Me.ImChatOption10.Location = New System.Drawing.Point(11, 169)
        Me.ImChatOption10.Name = ResourceStrings.GetString(-1846913764)
        Me.ImChatOption10.Size = New System.Drawing.Size(166, 30)
        Me.ImChatOption10.TabIndex = 5
        Me.ImChatOption10.Text = ResourceStrings.GetString(-1846913685)
        Me.ImChatOption10.UseVisualStyleBackColor = True
        '
        'ImChatOption9
        '
        Me.ImChatOption9.AutoSize = True
        Me.ImChatOption9.Location = New System.Drawing.Point(11, 120)
        Me.ImChatOption9.Name = ResourceStrings.GetString(-1846913623)
        Me.ImChatOption9.Size = New System.Drawing.Size(140, 43)
        Me.ImChatOption9.TabIndex = 4
        Me.ImChatOption9.Text = ResourceStrings.GetString(-1846913607)
        Me.ImChatOption9.UseVisualStyleBackColor = True
        '
        'ImChatOption8
        '
        Me.ImChatOption8.AutoSize = True
        Me.ImChatOption8.Location = New System.Drawing.Point(11, 97)
        Me.ImChatOption8.Name = ResourceStrings.GetString(-1846913588)
        Me.ImChatOption8.Size = New System.Drawing.Size(143, 17)
        Me.ImChatOption8.TabIndex = 3
        Me.ImChatOption8.Text = ResourceStrings.GetString(-1846913572)
        Me.ImChatOption8.UseVisualStyleBackColor = True
        '
        'ImChatOption7
        '
        Me.ImChatOption7.AutoSize = True
        Me.ImChatOption7.Location = New System.Drawing.Point(11, 74)
        Me.ImChatOption7.Name = ResourceStrings.GetString(-1846913988)
        Me.ImChatOption7.Size = New System.Drawing.Size(134, 17)
        Me.ImChatOption7.TabIndex = 2
        Me.ImChatOption7.Text = ResourceStrings.GetString(-1846914036)
        Me.ImChatOption7.UseVisualStyleBackColor = True
        '
        'ImChatOption2
        '
        Me.ImChatOption2.AutoSize = True
        Me.ImChatOption2.Location = New System.Drawing.Point(11, 51)
        Me.ImChatOption2.Name = ResourceStrings.GetString(-1846905903)
        Me.ImChatOption2.Size = New System.Drawing.Size(120, 17)
        Me.ImChatOption2.TabIndex = 1
        Me.ImChatOption2.Text = ResourceStrings.GetString(-1846914032)
        Me.ImChatOption2.UseVisualStyleBackColor = True
        '
        'ImChatOption1
        '
        Me.ImChatOption1.AutoSize = True
        Me.ImChatOption1.Location = New System.Drawing.Point(11, 28)
        Me.ImChatOption1.Name = ResourceStrings.GetString(-1846905885)
        Me.ImChatOption1.Size = New System.Drawing.Size(139, 17)
        Me.ImChatOption1.TabIndex = 0
        Me.ImChatOption1.Text = ResourceStrings.GetString(-1846913930)
        Me.ImChatOption1.UseVisualStyleBackColor = True
        '
        'SettingsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(586, 396)
        Me.Controls.Add(Me.ImChatPanel)
        Me.Controls.Add(Me.SignOnPanel)
        Me.Controls.Add(Me.c_saveok)
        Me.Controls.Add(Me.c_cancelsettings)
        Me.Controls.Add(Me.c_Savesettings)
        Me.Controls.Add(Me.lb_SettingItems)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BuddyIconsPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ResourceStrings.GetString(-1846913961)
        Me.Text = ResourceStrings.GetString(-1846913888)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.SignOnPanel.ResumeLayout(False)
        Me.SignOnPanel.PerformLayout()
        Me.BuddyIconsPanel.ResumeLayout(False)
        Me.BuddyIconsPanel.PerformLayout()
        Me.BuddyIconsGroup.ResumeLayout(False)
        Me.BuddyIconsGroup.PerformLayout()
        CType(Me.IconPreviewBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ImChatPanel.ResumeLayout(False)
        Me.ImChatOptionsGroup.ResumeLayout(False)
        Me.ImChatOptionsGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private Label1 As System.Windows.Forms.Label
    Private WithEvents lb_SettingItems As System.Windows.Forms.ListBox
    Private GroupBox1 As System.Windows.Forms.GroupBox
    Private CheckBox3 As System.Windows.Forms.CheckBox
    Private Label2 As System.Windows.Forms.Label
    Private GroupBox2 As System.Windows.Forms.GroupBox
    Private Label3 As System.Windows.Forms.Label
    Private WithEvents t_serverhost As System.Windows.Forms.TextBox
    Private WithEvents t_serverport As System.Windows.Forms.TextBox
    Private Label4 As System.Windows.Forms.Label
    Private WithEvents checkBox4 As System.Windows.Forms.CheckBox
    Private WithEvents checkBox5 As System.Windows.Forms.CheckBox
    Private WithEvents checkBox6 As System.Windows.Forms.CheckBox
    Private WithEvents c_Savesettings As System.Windows.Forms.Button
    Private WithEvents c_cancelsettings As System.Windows.Forms.Button
    Private WithEvents c_saveok As System.Windows.Forms.Button
    Friend WithEvents SignOnPanel As System.Windows.Forms.Panel
    Friend WithEvents BuddyIconsPanel As System.Windows.Forms.Panel
    Friend WithEvents BuddyActionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents BuddyIconsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ClearAllIconsButton As System.Windows.Forms.Button
    Friend WithEvents ClearIconButton As System.Windows.Forms.Button
    Friend WithEvents BrowseIconButton As System.Windows.Forms.Button
    Friend WithEvents IconHintLabel As System.Windows.Forms.Label
    Friend WithEvents IconPreviewBox As System.Windows.Forms.PictureBox
    Friend WithEvents BuddyIconTree As System.Windows.Forms.TreeView
    Friend WithEvents BuddyIconsTitle As System.Windows.Forms.Label
    Friend WithEvents IconFileDialog As System.Windows.Forms.OpenFileDialog
    Public WithEvents AutoSignOnCheckBox As System.Windows.Forms.CheckBox
    Public WithEvents SavePasswordCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ImChatPanel As System.Windows.Forms.Panel
    Friend WithEvents ImChatOptionsGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ImChatOption11 As System.Windows.Forms.CheckBox
    Friend WithEvents ImChatOption10 As System.Windows.Forms.CheckBox
    Friend WithEvents ImChatOption9 As System.Windows.Forms.CheckBox
    Friend WithEvents ImChatOption8 As System.Windows.Forms.CheckBox
    Friend WithEvents ImChatOption7 As System.Windows.Forms.CheckBox
    Friend WithEvents ImChatOption2 As System.Windows.Forms.CheckBox
    Friend WithEvents ImChatOption1 As System.Windows.Forms.CheckBox
    Friend WithEvents LogConversationsCheckBox As System.Windows.Forms.CheckBox
End Class
