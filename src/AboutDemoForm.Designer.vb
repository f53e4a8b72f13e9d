Partial Class AboutDemoForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents AutoLabel1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents AutoLabel2 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents AutoLabel3 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents ButtonAdv1 As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ButtonAdvClose As Syncfusion.Windows.Forms.ButtonAdv
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutDemoForm))
        Me.ButtonAdvClose = New Syncfusion.Windows.Forms.ButtonAdv
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.AutoLabel1 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.AutoLabel2 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.AutoLabel3 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.ButtonAdv1 = New Syncfusion.Windows.Forms.ButtonAdv
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonAdvClose
        '
        Me.ButtonAdvClose.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.ButtonAdvClose.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.Etched
        Me.ButtonAdvClose.Location = New System.Drawing.Point(12, 234)
        Me.ButtonAdvClose.Name = "ButtonAdvClose"
        Me.ButtonAdvClose.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.ButtonAdvClose.Size = New System.Drawing.Size(81, 28)
        Me.ButtonAdvClose.TabIndex = 16
        Me.ButtonAdvClose.Text = "OK"
        Me.ButtonAdvClose.UseVisualStyle = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.JaltazaLogo_2_
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(222, 97)
        Me.PictureBox1.TabIndex = 18
        Me.PictureBox1.TabStop = False
        '
        'AutoLabel1
        '
        Me.AutoLabel1.AutoSize = False
        Me.AutoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel1.DX = 0
        Me.AutoLabel1.DY = 0
        Me.AutoLabel1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel1.Location = New System.Drawing.Point(12, 112)
        Me.AutoLabel1.Name = "AutoLabel1"
        Me.AutoLabel1.Size = New System.Drawing.Size(222, 94)
        Me.AutoLabel1.TabIndex = 19
        Me.AutoLabel1.Text = "TortaNix SharePoint File Migrate is Copyright Jaltaza TortaNix Ltd 2008, 2009. All " & _
            "rights reserved."
        '
        'AutoLabel2
        '
        Me.AutoLabel2.AutoSize = False
        Me.AutoLabel2.BackColor = System.Drawing.Color.White
        Me.AutoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AutoLabel2.DX = 0
        Me.AutoLabel2.DY = 0
        Me.AutoLabel2.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel2.Location = New System.Drawing.Point(277, 144)
        Me.AutoLabel2.Name = "AutoLabel2"
        Me.AutoLabel2.Size = New System.Drawing.Size(252, 118)
        Me.AutoLabel2.TabIndex = 19
        Me.AutoLabel2.Text = resources.GetString("AutoLabel2.Text")
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(274, 112)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(210, 13)
        Me.LinkLabel1.TabIndex = 20
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "http://www.filemigrate.example/"
        '
        'AutoLabel3
        '
        Me.AutoLabel3.AutoSize = False
        Me.AutoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel3.DX = 0
        Me.AutoLabel3.DY = 0
        Me.AutoLabel3.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoLabel3.Location = New System.Drawing.Point(277, 12)
        Me.AutoLabel3.Name = "AutoLabel3"
        Me.AutoLabel3.Size = New System.Drawing.Size(253, 97)
        Me.AutoLabel3.TabIndex = 19
        Me.AutoLabel3.Text = resources.GetString("AutoLabel3.Text")
        '
        'ButtonAdv1
        '
        Me.ButtonAdv1.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.ButtonAdv1.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.Etched
        Me.ButtonAdv1.Location = New System.Drawing.Point(99, 234)
        Me.ButtonAdv1.Name = "ButtonAdv1"
        Me.ButtonAdv1.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.ButtonAdv1.Size = New System.Drawing.Size(81, 28)
        Me.ButtonAdv1.TabIndex = 16
        Me.ButtonAdv1.Text = "Buy Now"
        Me.ButtonAdv1.UseVisualStyle = True
        '
        'AboutDemoForm
        '
        Me.ClientSize = New System.Drawing.Size(553, 284)
        Me.ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.AutoLabel2)
        Me.Controls.Add(Me.AutoLabel3)
        Me.Controls.Add(Me.AutoLabel1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ButtonAdv1)
        Me.Controls.Add(Me.ButtonAdvClose)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutDemoForm"
        Me.Text = "About TortaNix SharePoint File Migrate"
        Me.UseOffice2007SchemeBackColor = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
