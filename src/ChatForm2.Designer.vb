<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class ChatForm2
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChatForm2))
        Me.ParticipantList = New System.Windows.Forms.ListBox()
        Me.IncomingText = New System.Windows.Forms.RichTextBox()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PeopleMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContactCountLabel = New System.Windows.Forms.Label()
        Me.StatusProgress = New System.Windows.Forms.ProgressBar()
        Me.SendIcbmButton = New System.Windows.Forms.PictureBox()
        Me.SendTextBox = New System.Windows.Forms.RichTextBox()
        Me.ComposeGroup = New System.Windows.Forms.GroupBox()
        Me.HeaderPicture = New System.Windows.Forms.PictureBox()
        Me.StartChatButton = New System.Windows.Forms.PictureBox()
        Me.FormatGroup = New System.Windows.Forms.GroupBox()
        Me.FormatPanel = New System.Windows.Forms.Panel()
        Me.FontStylePicture = New System.Windows.Forms.PictureBox()
        Me.FormatLabel = New System.Windows.Forms.Label()
        Me.UnderlineLabel = New System.Windows.Forms.Label()
        Me.ItalicLabel = New System.Windows.Forms.Label()
        Me.BoldLabel = New System.Windows.Forms.Label()
        Me.ForeColorLabel = New System.Windows.Forms.Label()
        Me.StatusIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.FontPicker = New System.Windows.Forms.FontDialog()
        Me.ColorPicker = New System.Windows.Forms.ColorDialog()
        Me.TextContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.TextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainMenu.SuspendLayout()
        CType(Me.SendIcbmButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ComposeGroup.SuspendLayout()
        CType(Me.HeaderPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartChatButton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FormatGroup.SuspendLayout()
        Me.FormatPanel.SuspendLayout()
        CType(Me.FontStylePicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TextContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'ParticipantList
        '
        Me.ParticipantList.FormattingEnabled = True
        Me.ParticipantList.Location = New System.Drawing.Point(407, 51)
        Me.ParticipantList.Name = "l_participants"
        Me.ParticipantList.Size = New System.Drawing.Size(141, 277)
        Me.ParticipantList.TabIndex = 0
        '
        'IncomingText
        '
        Me.IncomingText.Location = New System.Drawing.Point(12, 31)
        Me.IncomingText.Name = "rtb_incoming"
        Me.IncomingText.Size = New System.Drawing.Size(389, 352)
        Me.IncomingText.TabIndex = 1
        Me.IncomingText.Text = String.Empty
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.EditMenuItem, Me.PeopleMenuItem, Me.ViewMenuItem, Me.HelpMenuItem})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MenuStrip1"
        Me.MainMenu.Size = New System.Drawing.Size(560, 24)
        Me.MainMenu.TabIndex = 2
        Me.MainMenu.Text = "MenuStrip1"
        '
        'FileMenuItem
        '
        Me.FileMenuItem.Name = "FileToolStripMenuItem"
        Me.FileMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileMenuItem.Text = "File"
        '
        'EditMenuItem
        '
        Me.EditMenuItem.Name = "EditToolStripMenuItem"
        Me.EditMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditMenuItem.Text = "Edit"
        '
        'PeopleMenuItem
        '
        Me.PeopleMenuItem.Name = "PeopleToolStripMenuItem"
        Me.PeopleMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.PeopleMenuItem.Text = "People"
        '
        'ViewMenuItem
        '
        Me.ViewMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewMenuItem.Text = "View"
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpMenuItem.Text = "Help"
        '
        'ContactCountLabel
        '
        Me.ContactCountLabel.AutoSize = True
        Me.ContactCountLabel.Location = New System.Drawing.Point(407, 31)
        Me.ContactCountLabel.Name = "l_contact_cnt"
        Me.ContactCountLabel.Size = New System.Drawing.Size(89, 13)
        Me.ContactCountLabel.TabIndex = 3
        Me.ContactCountLabel.Text = "People Online: 0"
        '
        'StatusProgress
        '
        Me.StatusProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusProgress.Location = New System.Drawing.Point(506, 471)
        Me.StatusProgress.Name = "ProgressBar1"
        Me.StatusProgress.Size = New System.Drawing.Size(42, 4)
        Me.StatusProgress.TabIndex = 8
        Me.StatusProgress.Value = 100
        '
        'SendIcbmButton
        '
        Me.SendIcbmButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SendIcbmButton.Image = CType(resources.GetObject("c_SendICBM.Image"), System.Drawing.Image)
        Me.SendIcbmButton.Location = New System.Drawing.Point(505, 428)
        Me.SendIcbmButton.Name = "c_SendICBM"
        Me.SendIcbmButton.Size = New System.Drawing.Size(43, 41)
        Me.SendIcbmButton.TabIndex = 7
        Me.SendIcbmButton.TabStop = False
        '
        'SendTextBox
        '
        Me.SendTextBox.ContextMenuStrip = Me.TextContextMenu
        Me.SendTextBox.Location = New System.Drawing.Point(12, 425)
        Me.SendTextBox.Name = "rtb_sendtext"
        Me.SendTextBox.Size = New System.Drawing.Size(487, 50)
        Me.SendTextBox.TabIndex = 9
        Me.SendTextBox.Text = String.Empty
        '
        'ComposeGroup
        '
        Me.ComposeGroup.Controls.Add(Me.HeaderPicture)
        Me.ComposeGroup.Controls.Add(Me.StartChatButton)
        Me.ComposeGroup.Location = New System.Drawing.Point(407, 328)
        Me.ComposeGroup.Name = "GroupBox1"
        Me.ComposeGroup.Size = New System.Drawing.Size(141, 55)
        Me.ComposeGroup.TabIndex = 10
        Me.ComposeGroup.TabStop = False
        '
        'HeaderPicture
        '
        Me.HeaderPicture.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeaderPicture.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.HeaderPicture.Location = New System.Drawing.Point(95, 10)
        Me.HeaderPicture.Name = "PictureBox4"
        Me.HeaderPicture.Size = New System.Drawing.Size(39, 41)
        Me.HeaderPicture.TabIndex = 10
        Me.HeaderPicture.TabStop = False
        '
        'StartChatButton
        '
        Me.StartChatButton.Image = CType(resources.GetObject("c_starticbm.Image"), System.Drawing.Image)
        Me.StartChatButton.Location = New System.Drawing.Point(5, 10)
        Me.StartChatButton.Name = "c_starticbm"
        Me.StartChatButton.Size = New System.Drawing.Size(33, 41)
        Me.StartChatButton.TabIndex = 9
        Me.StartChatButton.TabStop = False
        '
        'FormatGroup
        '
        Me.FormatGroup.Controls.Add(Me.FormatPanel)
        Me.FormatGroup.Location = New System.Drawing.Point(12, 384)
        Me.FormatGroup.Name = "GroupBox2"
        Me.FormatGroup.Size = New System.Drawing.Size(484, 40)
        Me.FormatGroup.TabIndex = 11
        Me.FormatGroup.TabStop = False
        '
        'FormatPanel
        '
        Me.FormatPanel.Controls.Add(Me.FontStylePicture)
        Me.FormatPanel.Controls.Add(Me.FormatLabel)
        Me.FormatPanel.Controls.Add(Me.UnderlineLabel)
        Me.FormatPanel.Controls.Add(Me.ItalicLabel)
        Me.FormatPanel.Controls.Add(Me.BoldLabel)
        Me.FormatPanel.Controls.Add(Me.ForeColorLabel)
        Me.FormatPanel.Location = New System.Drawing.Point(102, 10)
        Me.FormatPanel.Name = "Panel1"
        Me.FormatPanel.Size = New System.Drawing.Size(290, 25)
        Me.FormatPanel.TabIndex = 0
        '
        'FontStylePicture
        '
        Me.FontStylePicture.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.FontStylePicture.Location = New System.Drawing.Point(202, 7)
        Me.FontStylePicture.Name = "PictureBox7"
        Me.FontStylePicture.Size = New System.Drawing.Size(16, 12)
        Me.FontStylePicture.TabIndex = 25
        Me.FontStylePicture.TabStop = False
        '
        'FormatLabel
        '
        Me.FormatLabel.AutoSize = True
        Me.FormatLabel.Font = New System.Drawing.Font("Segoe UI", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormatLabel.ForeColor = System.Drawing.Color.Blue
        Me.FormatLabel.Location = New System.Drawing.Point(166, 5)
        Me.FormatLabel.Name = "Label9"
        Me.FormatLabel.Size = New System.Drawing.Size(31, 16)
        Me.FormatLabel.TabIndex = 24
        Me.FormatLabel.Text = "Font"
        '
        'UnderlineLabel
        '
        Me.UnderlineLabel.AutoSize = True
        Me.UnderlineLabel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnderlineLabel.ForeColor = System.Drawing.Color.Black
        Me.UnderlineLabel.Location = New System.Drawing.Point(135, 4)
        Me.UnderlineLabel.Name = "u_label"
        Me.UnderlineLabel.Size = New System.Drawing.Size(14, 15)
        Me.UnderlineLabel.TabIndex = 23
        Me.UnderlineLabel.Text = "U"
        '
        'ItalicLabel
        '
        Me.ItalicLabel.AutoSize = True
        Me.ItalicLabel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ItalicLabel.ForeColor = System.Drawing.Color.Black
        Me.ItalicLabel.Location = New System.Drawing.Point(119, 6)
        Me.ItalicLabel.Name = "i_label"
        Me.ItalicLabel.Size = New System.Drawing.Size(11, 15)
        Me.ItalicLabel.TabIndex = 22
        Me.ItalicLabel.Text = "i"
        '
        'BoldLabel
        '
        Me.BoldLabel.AutoSize = True
        Me.BoldLabel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoldLabel.ForeColor = System.Drawing.Color.Black
        Me.BoldLabel.Location = New System.Drawing.Point(99, 6)
        Me.BoldLabel.Name = "b_label"
        Me.BoldLabel.Size = New System.Drawing.Size(16, 15)
        Me.BoldLabel.TabIndex = 21
        Me.BoldLabel.Text = "B"
        '
        'ForeColorLabel
        '
        Me.ForeColorLabel.AutoSize = True
        Me.ForeColorLabel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColorLabel.ForeColor = System.Drawing.Color.Blue
        Me.ForeColorLabel.Location = New System.Drawing.Point(67, 6)
        Me.ForeColorLabel.Name = "l_selectforecolor"
        Me.ForeColorLabel.Size = New System.Drawing.Size(16, 15)
        Me.ForeColorLabel.TabIndex = 20
        Me.ForeColorLabel.Text = "A"
        '
        'StatusIcons
        '
        Me.StatusIcons.ImageStream = CType(resources.GetObject("imgres.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.StatusIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.StatusIcons.Images.SetKeyName(0, "weby.jpg")
        Me.StatusIcons.Images.SetKeyName(1, "websecure.jpg")
        '
        'TextContextMenu
        '
        Me.TextContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertMenuItem, Me.MenuSeparator, Me.TextMenuItem})
        Me.TextContextMenu.Name = "tx_Menu"
        Me.TextContextMenu.Size = New System.Drawing.Size(104, 54)
        '
        'InsertMenuItem
        '
        Me.InsertMenuItem.Name = "InsertToolStripMenuItem"
        Me.InsertMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.InsertMenuItem.Text = "Insert"
        '
        'MenuSeparator
        '
        Me.MenuSeparator.Name = "ToolStripMenuItem1"
        Me.MenuSeparator.Size = New System.Drawing.Size(100, 6)
        '
        'TextMenuItem
        '
        Me.TextMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FontMenuItem})
        Me.TextMenuItem.Name = "TextToolStripMenuItem"
        Me.TextMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.TextMenuItem.Text = "Text"
        '
        'FontMenuItem
        '
        Me.FontMenuItem.Name = "FontToolStripMenuItem"
        Me.FontMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.FontMenuItem.Text = "Font"
        '
        'ChatForm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 481)
        Me.Controls.Add(Me.FormatGroup)
        Me.Controls.Add(Me.ComposeGroup)
        Me.Controls.Add(Me.SendTextBox)
        Me.Controls.Add(Me.StatusProgress)
        Me.Controls.Add(Me.SendIcbmButton)
        Me.Controls.Add(Me.ContactCountLabel)
        Me.Controls.Add(Me.IncomingText)
        Me.Controls.Add(Me.ParticipantList)
        Me.Controls.Add(Me.MainMenu)
        Me.MainMenuStrip = Me.MainMenu
        Me.Name = "ChatForm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IM"
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        CType(Me.SendIcbmButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ComposeGroup.ResumeLayout(False)
        CType(Me.HeaderPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartChatButton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FormatGroup.ResumeLayout(False)
        Me.FormatPanel.ResumeLayout(False)
        Me.FormatPanel.PerformLayout()
        CType(Me.FontStylePicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TextContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ParticipantList As System.Windows.Forms.ListBox
    Friend WithEvents IncomingText As System.Windows.Forms.RichTextBox
    Friend WithEvents MainMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PeopleMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContactCountLabel As System.Windows.Forms.Label
    Friend WithEvents StatusProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents SendIcbmButton As System.Windows.Forms.PictureBox
    Friend WithEvents SendTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents ComposeGroup As System.Windows.Forms.GroupBox
    Private WithEvents StartChatButton As System.Windows.Forms.PictureBox
    Friend WithEvents HeaderPicture As System.Windows.Forms.PictureBox
    Friend WithEvents FormatGroup As System.Windows.Forms.GroupBox
    Friend WithEvents FormatPanel As System.Windows.Forms.Panel
    Friend WithEvents FontStylePicture As System.Windows.Forms.PictureBox
    Friend WithEvents FormatLabel As System.Windows.Forms.Label
    Friend WithEvents UnderlineLabel As System.Windows.Forms.Label
    Friend WithEvents ItalicLabel As System.Windows.Forms.Label
    Friend WithEvents BoldLabel As System.Windows.Forms.Label
    Friend WithEvents ForeColorLabel As System.Windows.Forms.Label
    Friend WithEvents StatusIcons As System.Windows.Forms.ImageList
    Friend WithEvents FontPicker As System.Windows.Forms.FontDialog
    Friend WithEvents ColorPicker As System.Windows.Forms.ColorDialog
    Friend WithEvents TextContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TextMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
