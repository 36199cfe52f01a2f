<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContactsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ContactsForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.T_ContactsList = New System.Windows.Forms.TreeView()
        Me.c_returntoCL = New System.Windows.Forms.Button()
        Me.c_buddyAdd = New System.Windows.Forms.PictureBox()
        Me.c_groupAdd = New System.Windows.Forms.PictureBox()
        Me.c_objDelete = New System.Windows.Forms.PictureBox()
        Me.FCC = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.c_buddyAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_groupAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.c_objDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.c_objDelete)
        Me.GroupBox1.Controls.Add(Me.c_groupAdd)
        Me.GroupBox1.Controls.Add(Me.c_buddyAdd)
        Me.GroupBox1.Controls.Add(Me.T_ContactsList)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(186, 403)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'T_ContactsList
        '
        Me.T_ContactsList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.T_ContactsList.ImageIndex = 0
        Me.T_ContactsList.ImageList = Me.FCC
        Me.T_ContactsList.Indent = 6
        Me.T_ContactsList.Location = New System.Drawing.Point(6, 19)
        Me.T_ContactsList.Name = "T_ContactsList"
        Me.T_ContactsList.SelectedImageIndex = 0
        Me.T_ContactsList.ShowPlusMinus = False
        Me.T_ContactsList.ShowRootLines = False
        Me.T_ContactsList.Size = New System.Drawing.Size(174, 312)
        Me.T_ContactsList.TabIndex = 4
        '
        'c_returntoCL
        '
        Me.c_returntoCL.Location = New System.Drawing.Point(40, 436)
        Me.c_returntoCL.Name = "c_returntoCL"
        Me.c_returntoCL.Size = New System.Drawing.Size(120, 23)
        Me.c_returntoCL.TabIndex = 1
        Me.c_returntoCL.Text = "Return to CL"
        Me.c_returntoCL.UseVisualStyleBackColor = True
        '
        'c_buddyAdd
        '
        Me.c_buddyAdd.Image = CType(resources.GetObject("c_buddyAdd.Image"), System.Drawing.Image)
        Me.c_buddyAdd.Location = New System.Drawing.Point(6, 337)
        Me.c_buddyAdd.Name = "c_buddyAdd"
        Me.c_buddyAdd.Size = New System.Drawing.Size(52, 41)
        Me.c_buddyAdd.TabIndex = 5
        Me.c_buddyAdd.TabStop = False
        '
        'c_groupAdd
        '
        Me.c_groupAdd.Image = CType(resources.GetObject("c_groupAdd.Image"), System.Drawing.Image)
        Me.c_groupAdd.Location = New System.Drawing.Point(66, 337)
        Me.c_groupAdd.Name = "c_groupAdd"
        Me.c_groupAdd.Size = New System.Drawing.Size(52, 41)
        Me.c_groupAdd.TabIndex = 6
        Me.c_groupAdd.TabStop = False
        '
        'c_objDelete
        '
        Me.c_objDelete.Image = CType(resources.GetObject("c_objDelete.Image"), System.Drawing.Image)
        Me.c_objDelete.Location = New System.Drawing.Point(128, 337)
        Me.c_objDelete.Name = "c_objDelete"
        Me.c_objDelete.Size = New System.Drawing.Size(52, 41)
        Me.c_objDelete.TabIndex = 7
        Me.c_objDelete.TabStop = False
        '
        'FCC
        '
        Me.FCC.ImageStream = CType(resources.GetObject("FCC.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.FCC.TransparentColor = System.Drawing.Color.Transparent
        Me.FCC.Images.SetKeyName(0, "Group.ico")
        '
        'ContactsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(205, 471)
        Me.Controls.Add(Me.c_returntoCL)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ContactsList"
        Me.Text = "Phoenix - Contacts List"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.c_buddyAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_groupAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.c_objDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents T_ContactsList As System.Windows.Forms.TreeView
    Friend WithEvents c_returntoCL As System.Windows.Forms.Button
    Friend WithEvents c_objDelete As System.Windows.Forms.PictureBox
    Friend WithEvents c_groupAdd As System.Windows.Forms.PictureBox
    Friend WithEvents c_buddyAdd As System.Windows.Forms.PictureBox
    Friend WithEvents FCC As System.Windows.Forms.ImageList
End Class
