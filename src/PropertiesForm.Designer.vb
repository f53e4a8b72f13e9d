Partial Class PropertiesForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

    Friend WithEvents ComboBoxAdvContentType As Syncfusion.Windows.Forms.Tools.ComboBoxAdv

    Friend WithEvents AutoLabel1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Private components As System.ComponentModel.IContainer
    Friend WithEvents AutoLabel2 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents CheckBoxAdvTop As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ScrollersFrame1 As Syncfusion.Windows.Forms.ScrollersFrame
    Friend WithEvents AutoLabel3 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents ProgressBarAdv1 As Syncfusion.Windows.Forms.Tools.ProgressBarAdv
    Friend WithEvents AutoLabelDetails As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents CheckBoxAdvRecursive As Syncfusion.Windows.Forms.Tools.CheckBoxAdv
    Friend WithEvents AutoLabelSelectedObjects As Syncfusion.Windows.Forms.Tools.AutoLabel

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PropertiesForm))
        Me.ComboBoxAdvContentType = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.AutoLabel1 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.AutoLabel2 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.AutoLabelSelectedObjects = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.CheckBoxAdvTop = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        Me.ScrollersFrame1 = New Syncfusion.Windows.Forms.ScrollersFrame(Me.components)
        Me.AutoLabel3 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.ProgressBarAdv1 = New Syncfusion.Windows.Forms.Tools.ProgressBarAdv
        Me.AutoLabelDetails = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.CheckBoxAdvRecursive = New Syncfusion.Windows.Forms.Tools.CheckBoxAdv
        CType(Me.ComboBoxAdvContentType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBarAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBoxAdvRecursive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBoxAdvContentType
        '
        Me.ComboBoxAdvContentType.BackColor = System.Drawing.Color.FromArgb(232, 234, 236)
        Me.ComboBoxAdvContentType.IgnoreThemeBackground = True
        Me.ComboBoxAdvContentType.Location = New System.Drawing.Point(12, 75)
        Me.ComboBoxAdvContentType.Name = "ComboBoxAdvContentType"
        Me.ComboBoxAdvContentType.Office2007ColorTheme = Syncfusion.Windows.Forms.Office2007Theme.Black
        Me.ComboBoxAdvContentType.Size = New System.Drawing.Size(247, 22)
        Me.ComboBoxAdvContentType.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.ComboBoxAdvContentType.SuppressDropDownEvent = False
        Me.ComboBoxAdvContentType.TabIndex = 0
        '
        'AutoLabel1
        '
        Me.AutoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel1.DX = 0
        Me.AutoLabel1.DY = 0
        Me.AutoLabel1.Location = New System.Drawing.Point(12, 58)
        Me.AutoLabel1.Name = "AutoLabel1"
        Me.AutoLabel1.Size = New System.Drawing.Size(84, 13)
        Me.AutoLabel1.TabIndex = 2
        Me.AutoLabel1.Text = "Content Type"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(12, 103)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(451, 337)
        Me.Panel1.TabIndex = 4
        '
        'AutoLabel2
        '
        Me.AutoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel2.DX = 0
        Me.AutoLabel2.DY = 0
        Me.AutoLabel2.Location = New System.Drawing.Point(12, 9)
        Me.AutoLabel2.Name = "AutoLabel2"
        Me.AutoLabel2.Size = New System.Drawing.Size(94, 13)
        Me.AutoLabel2.TabIndex = 2
        Me.AutoLabel2.Text = "Select Item(s):"
        '
        'AutoLabelSelectedObjects
        '
        Me.AutoLabelSelectedObjects.AutoSize = False
        Me.AutoLabelSelectedObjects.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabelSelectedObjects.DX = 0
        Me.AutoLabelSelectedObjects.DY = 0
        Me.AutoLabelSelectedObjects.Location = New System.Drawing.Point(12, 24)
        Me.AutoLabelSelectedObjects.Name = "AutoLabelSelectedObjects"
        Me.AutoLabelSelectedObjects.Size = New System.Drawing.Size(451, 34)
        Me.AutoLabelSelectedObjects.TabIndex = 2
        '
        'CheckBoxAdvTop
        '
        Me.CheckBoxAdvTop.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvTop.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvTop.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAdvTop.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvTop.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvTop.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvTop.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvTop.Location = New System.Drawing.Point(390, 461)
        Me.CheckBoxAdvTop.Name = "CheckBoxAdvTop"
        Me.CheckBoxAdvTop.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Black
        Me.CheckBoxAdvTop.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvTop.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvTop.Size = New System.Drawing.Size(73, 21)
        Me.CheckBoxAdvTop.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvTop.TabIndex = 3
        Me.CheckBoxAdvTop.Text = "Top Most"
        Me.CheckBoxAdvTop.ThemesEnabled = False
        '
        'ScrollersFrame1
        '
        Me.ScrollersFrame1.AttachedTo = Me.Panel1
        Me.ScrollersFrame1.SizeGripperVisibility = Syncfusion.Windows.Forms.SizeGripperVisibility.Auto
        '
        'AutoLabel3
        '
        Me.AutoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel3.DX = 0
        Me.AutoLabel3.DY = 0
        Me.AutoLabel3.Location = New System.Drawing.Point(12, 443)
        Me.AutoLabel3.Name = "AutoLabel3"
        Me.AutoLabel3.Size = New System.Drawing.Size(57, 13)
        Me.AutoLabel3.TabIndex = 19
        Me.AutoLabel3.Text = "Progress"
        '
        'ProgressBarAdv1
        '
        Me.ProgressBarAdv1.BackGradientEndColor = System.Drawing.Color.White
        Me.ProgressBarAdv1.BackGradientStartColor = System.Drawing.Color.LightGray
        Me.ProgressBarAdv1.BackgroundStyle = Syncfusion.Windows.Forms.Tools.ProgressBarBackgroundStyles.VerticalGradient
        Me.ProgressBarAdv1.BackMultipleColors = New System.Drawing.Color(-1) {}
        Me.ProgressBarAdv1.BackSegments = False
        Me.ProgressBarAdv1.BackTubeEndColor = System.Drawing.Color.White
        Me.ProgressBarAdv1.BackTubeStartColor = System.Drawing.Color.LightGray
        Me.ProgressBarAdv1.Border3DStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ProgressBarAdv1.BorderColor = System.Drawing.Color.Black
        Me.ProgressBarAdv1.CustomWaitingRender = False
        Me.ProgressBarAdv1.FontColor = System.Drawing.Color.White
        Me.ProgressBarAdv1.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.ProgressBarAdv1.ForegroundImage = Nothing
        Me.ProgressBarAdv1.GradientEndColor = System.Drawing.Color.Lime
        Me.ProgressBarAdv1.GradientStartColor = System.Drawing.Color.Red
        Me.ProgressBarAdv1.Location = New System.Drawing.Point(12, 458)
        Me.ProgressBarAdv1.MultipleColors = New System.Drawing.Color(-1) {}
        Me.ProgressBarAdv1.Name = "ProgressBarAdv1"
        Me.ProgressBarAdv1.ProgressStyle = Syncfusion.Windows.Forms.Tools.ProgressBarStyles.Tube
        Me.ProgressBarAdv1.SegmentWidth = 12
        Me.ProgressBarAdv1.Size = New System.Drawing.Size(308, 24)
        Me.ProgressBarAdv1.TabIndex = 18
        Me.ProgressBarAdv1.Text = "ProgressBarAdv1"
        Me.ProgressBarAdv1.ThemesEnabled = False
        Me.ProgressBarAdv1.TubeEndColor = System.Drawing.SystemColors.ButtonFace
        Me.ProgressBarAdv1.TubeStartColor = System.Drawing.SystemColors.Desktop
        Me.ProgressBarAdv1.Value = 0
        Me.ProgressBarAdv1.WaitingGradientWidth = 400
        '
        'AutoLabelDetails
        '
        Me.AutoLabelDetails.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabelDetails.DX = 0
        Me.AutoLabelDetails.DY = 0
        Me.AutoLabelDetails.Location = New System.Drawing.Point(265, 84)
        Me.AutoLabelDetails.Name = "AutoLabelDetails"
        Me.AutoLabelDetails.Size = New System.Drawing.Size(0, 13)
        Me.AutoLabelDetails.TabIndex = 2
        '
        'CheckBoxAdvRecursive
        '
        Me.CheckBoxAdvRecursive.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxAdvRecursive.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvRecursive.Checked = True
        Me.CheckBoxAdvRecursive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAdvRecursive.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAdvRecursive.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.CheckBoxAdvRecursive.GradientStart = System.Drawing.SystemColors.Control
        Me.CheckBoxAdvRecursive.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.CheckBoxAdvRecursive.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.CheckBoxAdvRecursive.Location = New System.Drawing.Point(390, 1)
        Me.CheckBoxAdvRecursive.Name = "CheckBoxAdvRecursive"
        Me.CheckBoxAdvRecursive.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Black
        Me.CheckBoxAdvRecursive.ShadowColor = System.Drawing.Color.Black
        Me.CheckBoxAdvRecursive.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.CheckBoxAdvRecursive.Size = New System.Drawing.Size(73, 21)
        Me.CheckBoxAdvRecursive.Style = Syncfusion.Windows.Forms.Tools.CheckBoxAdvStyle.Office2007
        Me.CheckBoxAdvRecursive.TabIndex = 3
        Me.CheckBoxAdvRecursive.Text = "Recursive"
        Me.CheckBoxAdvRecursive.ThemesEnabled = False
        '
        'PropertiesForm
        '
        Me.ClientSize = New System.Drawing.Size(475, 488)
        Me.ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Black
        Me.Controls.Add(Me.AutoLabel3)
        Me.Controls.Add(Me.ProgressBarAdv1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CheckBoxAdvRecursive)
        Me.Controls.Add(Me.CheckBoxAdvTop)
        Me.Controls.Add(Me.AutoLabelSelectedObjects)
        Me.Controls.Add(Me.AutoLabelDetails)
        Me.Controls.Add(Me.AutoLabel2)
        Me.Controls.Add(Me.AutoLabel1)
        Me.Controls.Add(Me.ComboBoxAdvContentType)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PropertiesForm"
        Me.Text = "Properties"
        Me.UseOffice2007SchemeBackColor = True
        CType(Me.ComboBoxAdvContentType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBarAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBoxAdvRecursive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
