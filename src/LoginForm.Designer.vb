<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LoginForm
    Inherits System.Windows.Forms.Form

    'Component'tı dispose
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Me.components IsNot Nothing Then
            Me.components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Windows Form Designer tarafından gerekli.
    Private components As System.ComponentModel.IContainer = Nothing

    ' NOT:  Aşağıdaki yordam Windows Form Tasarımcısı tarafından gereklidir.
    ' Bunu Windows Form Tasarımcısı kullanılarak değiştirilebilir.  
    ' Kod düzenleyici kullanılarak değiştirmeyin. 
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoginForm))
        Me.b_screennames = New System.Windows.Forms.ComboBox()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.pictureBox4 = New System.Windows.Forms.PictureBox()
        Me.c_signon = New System.Windows.Forms.PictureBox()
        Me.c_setup = New System.Windows.Forms.PictureBox()
        Me.pictureBox1 = New System.Windows.Forms.PictureBox()
        Me.l_screenurl = New System.Windows.Forms.Label()
        Me.l_forgotpwurl = New System.Windows.Forms.Label()
        Me.AutoLoginCheck = New System.Windows.Forms.CheckBox()
        Me.l_verx = New System.Windows.Forms.Label()
        Me.SavePasswordCheck = New System.Windows.Forms.CheckBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.t_passw = New System.Windows.Forms.TextBox()
        Me.pictureBox5 = New System.Windows.Forms.PictureBox()
        Me.groupBox1.SuspendLayout()
        CType(Me.pictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_signon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_setup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'b_screennames
        '
        Me.b_screennames.FormattingEnabled = True
        Me.b_screennames.Location = New System.Drawing.Point(10, 28)
        Me.b_screennames.Name = "b_screennames"
        Me.b_screennames.Size = New System.Drawing.Size(183, 21)
        Me.b_screennames.TabIndex = 0
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.pictureBox4)
        Me.groupBox1.Controls.Add(Me.c_signon)
        Me.groupBox1.Controls.Add(Me.c_setup)
        Me.groupBox1.Controls.Add(Me.pictureBox1)
        Me.groupBox1.Controls.Add(Me.l_screenurl)
        Me.groupBox1.Controls.Add(Me.l_forgotpwurl)
        Me.groupBox1.Controls.Add(Me.AutoLoginCheck)
        Me.groupBox1.Controls.Add(Me.l_verx)
        Me.groupBox1.Controls.Add(Me.SavePasswordCheck)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Controls.Add(Me.t_passw)
        Me.groupBox1.Controls.Add(Me.b_screennames)
        Me.groupBox1.Location = New System.Drawing.Point(3, 174)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(213, 223)
        Me.groupBox1.TabIndex = 1
        Me.groupBox1.TabStop = False
        '
        'pictureBox4
        '
        Me.pictureBox4.Image = CType(resources.GetObject("pictureBox4.Image"), System.Drawing.Image)
        Me.pictureBox4.Location = New System.Drawing.Point(10, 11)
        Me.pictureBox4.Name = "pictureBox4"
        Me.pictureBox4.Size = New System.Drawing.Size(121, 14)
        Me.pictureBox4.TabIndex = 11
        Me.pictureBox4.TabStop = False
        '
        'c_signon
        '
        Me.c_signon.Image = CType(resources.GetObject("c_signon.Image"), System.Drawing.Image)
        Me.c_signon.Location = New System.Drawing.Point(142, 158)
        Me.c_signon.Name = "c_signon"
        Me.c_signon.Size = New System.Drawing.Size(46, 41)
        Me.c_signon.TabIndex = 10
        Me.c_signon.TabStop = False
        '
        'c_setup
        '
        Me.c_setup.Image = CType(resources.GetObject("c_setup.Image"), System.Drawing.Image)
        Me.c_setup.Location = New System.Drawing.Point(47, 158)
        Me.c_setup.Name = "c_setup"
        Me.c_setup.Size = New System.Drawing.Size(28, 41)
        Me.c_setup.TabIndex = 9
        Me.c_setup.TabStop = False
        '
        'pictureBox1
        '
        Me.pictureBox1.Image = CType(resources.GetObject("pictureBox1.Image"), System.Drawing.Image)
        Me.pictureBox1.Location = New System.Drawing.Point(13, 158)
        Me.pictureBox1.Name = "pictureBox1"
        Me.pictureBox1.Size = New System.Drawing.Size(28, 41)
        Me.pictureBox1.TabIndex = 8
        Me.pictureBox1.TabStop = False
        '
        'l_screenurl
        '
        Me.l_screenurl.AutoSize = True
        Me.l_screenurl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_screenurl.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.l_screenurl.Location = New System.Drawing.Point(10, 50)
        Me.l_screenurl.Name = "l_screenurl"
        Me.l_screenurl.Size = New System.Drawing.Size(101, 13)
        Me.l_screenurl.TabIndex = 7
        Me.l_screenurl.Text = "Yeni Hesap Aç"
        '
        'l_forgotpwurl
        '
        Me.l_forgotpwurl.AutoSize = True
        Me.l_forgotpwurl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l_forgotpwurl.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.l_forgotpwurl.Location = New System.Drawing.Point(7, 112)
        Me.l_forgotpwurl.Name = "l_forgotpwurl"
        Me.l_forgotpwurl.Size = New System.Drawing.Size(92, 13)
        Me.l_forgotpwurl.TabIndex = 6
        Me.l_forgotpwurl.Text = "Şifremi unuttum"
        '
        'AutoLoginCheck
        '
        Me.AutoLoginCheck.AutoSize = True
        Me.AutoLoginCheck.Location = New System.Drawing.Point(124, 135)
        Me.AutoLoginCheck.Name = "k_logauto"
        Me.AutoLoginCheck.Size = New System.Drawing.Size(73, 17)
        Me.AutoLoginCheck.TabIndex = 5
        Me.AutoLoginCheck.Text = "Başlangıç"
        Me.AutoLoginCheck.UseVisualStyleBackColor = True
        '
        'l_verx
        '
        Me.l_verx.Location = New System.Drawing.Point(2, 203)
        Me.l_verx.Name = "l_verx"
        Me.l_verx.Size = New System.Drawing.Size(205, 15)
        Me.l_verx.TabIndex = 4
        Me.l_verx.Text = "Model"
        Me.l_verx.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SavePasswordCheck
        '
        Me.SavePasswordCheck.AutoSize = True
        Me.SavePasswordCheck.Location = New System.Drawing.Point(13, 135)
        Me.SavePasswordCheck.Name = "k_savepwd"
        Me.SavePasswordCheck.Size = New System.Drawing.Size(100, 17)
        Me.SavePasswordCheck.TabIndex = 3
        Me.SavePasswordCheck.Text = "Şifre Kaydet"
        Me.SavePasswordCheck.UseVisualStyleBackColor = True
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(10, 73)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(61, 13)
        Me.label1.TabIndex = 2
        Me.label1.Text = "Kullanıcı"
        '
        't_passw
        '
        Me.t_passw.Location = New System.Drawing.Point(10, 89)
        Me.t_passw.Name = "t_passw"
        Me.t_passw.Size = New System.Drawing.Size(182, 20)
        Me.t_passw.TabIndex = 1
        '
        'pictureBox5
        '
        Me.pictureBox5.Image = CType(resources.GetObject("pictureBox5.Image"), System.Drawing.Image)
        Me.pictureBox5.Location = New System.Drawing.Point(12, 12)
        Me.pictureBox5.Name = "pictureBox5"
        Me.pictureBox5.Size = New System.Drawing.Size(193, 153)
        Me.pictureBox5.TabIndex = 2
        Me.pictureBox5.TabStop = False
        '
        'LoginForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(217, 401)
        Me.Controls.Add(Me.pictureBox5)
        Me.Controls.Add(Me.groupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "LoginForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Giriş"
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        CType(Me.pictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_signon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_setup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents b_screennames As System.Windows.Forms.ComboBox
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents pictureBox4 As System.Windows.Forms.PictureBox
    Private WithEvents c_signon As System.Windows.Forms.PictureBox
    Private WithEvents c_setup As System.Windows.Forms.PictureBox
    Private WithEvents pictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents l_screenurl As System.Windows.Forms.Label
    Private WithEvents l_forgotpwurl As System.Windows.Forms.Label
    Private WithEvents l_verx As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents t_passw As System.Windows.Forms.TextBox
    Private WithEvents pictureBox5 As System.Windows.Forms.PictureBox
    Public WithEvents AutoLoginCheck As System.Windows.Forms.CheckBox
    Public WithEvents SavePasswordCheck As System.Windows.Forms.CheckBox
End Class
