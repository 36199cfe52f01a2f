Partial Class InfoForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer = Nothing

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InfoForm))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.sp_ok = New System.Windows.Forms.Button()
        Me._titleLabel = New System.Windows.Forms.Label()
        Me._messageLabel = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(193, 153)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me._messageLabel)
        Me.GroupBox1.Controls.Add(Me._titleLabel)
        Me.GroupBox1.Controls.Add(Me.sp_ok)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 170)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(212, 91)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'sp_ok
        '
        Me.sp_ok.Location = New System.Drawing.Point(68, 61)
        Me.sp_ok.Name = "sp_ok"
        Me.sp_ok.Size = New System.Drawing.Size(75, 23)
        Me.sp_ok.TabIndex = 0
        Me.sp_ok.Text = "OK"
        Me.sp_ok.UseVisualStyleBackColor = True
        AddHandler Me.sp_ok.Click, AddressOf Me.sp_ok_Click
        '
        '_titleLabel
        '
        Me._titleLabel.Location = New System.Drawing.Point(10, 16)
        Me._titleLabel.Name = "invite_user"
        Me._titleLabel.Size = New System.Drawing.Size(191, 22)
        Me._titleLabel.TabIndex = 1
        Me._titleLabel.Text = "Invitation sent to:"
        Me._titleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '_messageLabel
        '
        Me._messageLabel.Location = New System.Drawing.Point(11, 35)
        Me._messageLabel.Name = "invite_chatrmname"
        Me._messageLabel.Size = New System.Drawing.Size(191, 22)
        Me._messageLabel.TabIndex = 2
        Me._messageLabel.Text = "Chatroom name:"
        Me._messageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InfoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(215, 266)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "InfoForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Invitation sent"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private PictureBox1 As System.Windows.Forms.PictureBox
    Private GroupBox1 As System.Windows.Forms.GroupBox
    Private sp_ok As System.Windows.Forms.Button
    Public _messageLabel As System.Windows.Forms.Label
    Public _titleLabel As System.Windows.Forms.Label
End Class
