Partial Class StatusForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

    Friend WithEvents ButtonAdvCancel As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents AutoLabel1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents ProgressBarAdv1 As Syncfusion.Windows.Forms.Tools.ProgressBarAdv
    Friend WithEvents ButtonAdvMinimize As Syncfusion.Windows.Forms.ButtonAdv

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents TextBoxExt1 As Syncfusion.Windows.Forms.Tools.TextBoxExt

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StatusForm))
        Me.TextBoxExt1 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.ButtonAdvCancel = New Syncfusion.Windows.Forms.ButtonAdv
        Me.AutoLabel1 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.ProgressBarAdv1 = New Syncfusion.Windows.Forms.Tools.ProgressBarAdv
        Me.ButtonAdvMinimize = New Syncfusion.Windows.Forms.ButtonAdv
        CType(Me.ProgressBarAdv1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextBoxExt1
        '
        Me.TextBoxExt1.BackColor = System.Drawing.Color.White
        Me.TextBoxExt1.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.TextBoxExt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxExt1.Location = New System.Drawing.Point(12, 12)
        Me.TextBoxExt1.Multiline = True
        Me.TextBoxExt1.Name = "TextBoxExt1"
        Me.TextBoxExt1.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxExt1.ReadOnly = True
        Me.TextBoxExt1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxExt1.Size = New System.Drawing.Size(623, 239)
        Me.TextBoxExt1.TabIndex = 0
        '
        'ButtonAdvCancel
        '
        Me.ButtonAdvCancel.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.ButtonAdvCancel.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.None
        Me.ButtonAdvCancel.Location = New System.Drawing.Point(525, 257)
        Me.ButtonAdvCancel.Name = "ButtonAdvCancel"
        Me.ButtonAdvCancel.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.ButtonAdvCancel.Size = New System.Drawing.Size(110, 38)
        Me.ButtonAdvCancel.TabIndex = 15
        Me.ButtonAdvCancel.Text = "Cancel"
        Me.ButtonAdvCancel.UseVisualStyle = True
        '
        'AutoLabel1
        '
        Me.AutoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel1.DX = 0
        Me.AutoLabel1.DY = 0
        Me.AutoLabel1.Location = New System.Drawing.Point(12, 256)
        Me.AutoLabel1.Name = "AutoLabel1"
        Me.AutoLabel1.Size = New System.Drawing.Size(57, 13)
        Me.AutoLabel1.TabIndex = 17
        Me.AutoLabel1.Text = "Progress"
        '
        'ProgressBarAdv1
        '
        Me.ProgressBarAdv1.BackGradientEndColor = System.Drawing.Color.White
        Me.ProgressBarAdv1.BackGradientStartColor = System.Drawing.Color.LightGray
        Me.ProgressBarAdv1.BackgroundStyle = Syncfusion.Windows.Forms.Tools.ProgressBarBackgroundStyles.Solid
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
        Me.ProgressBarAdv1.Location = New System.Drawing.Point(12, 271)
        Me.ProgressBarAdv1.MultipleColors = New System.Drawing.Color(-1) {}
        Me.ProgressBarAdv1.Name = "ProgressBarAdv1"
        Me.ProgressBarAdv1.ProgressStyle = Syncfusion.Windows.Forms.Tools.ProgressBarStyles.Tube3D
        Me.ProgressBarAdv1.SegmentWidth = 12
        Me.ProgressBarAdv1.Size = New System.Drawing.Size(308, 23)
        Me.ProgressBarAdv1.TabIndex = 16
        Me.ProgressBarAdv1.Text = "ProgressBarAdv1"
        Me.ProgressBarAdv1.ThemesEnabled = False
        Me.ProgressBarAdv1.TubeEndColor = System.Drawing.SystemColors.ButtonFace
        Me.ProgressBarAdv1.TubeStartColor = System.Drawing.SystemColors.Desktop
        Me.ProgressBarAdv1.Value = 0
        Me.ProgressBarAdv1.WaitingGradientWidth = 400
        '
        'ButtonAdvMinimize
        '
        Me.ButtonAdvMinimize.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Metro
        Me.ButtonAdvMinimize.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.None
        Me.ButtonAdvMinimize.Location = New System.Drawing.Point(409, 257)
        Me.ButtonAdvMinimize.Name = "ButtonAdvMinimize"
        Me.ButtonAdvMinimize.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.ButtonAdvMinimize.Size = New System.Drawing.Size(110, 38)
        Me.ButtonAdvMinimize.TabIndex = 15
        Me.ButtonAdvMinimize.Text = "Pause"
        Me.ButtonAdvMinimize.UseVisualStyle = True
        '
        'StatusForm
        '
        Me.ClientSize = New System.Drawing.Size(647, 299)
        Me.ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Blue
        Me.Controls.Add(Me.AutoLabel1)
        Me.Controls.Add(Me.ProgressBarAdv1)
        Me.Controls.Add(Me.ButtonAdvMinimize)
        Me.Controls.Add(Me.ButtonAdvCancel)
        Me.Controls.Add(Me.TextBoxExt1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StatusForm"
        Me.Text = "Progress Log"
        Me.UseOffice2007SchemeBackColor = True
        CType(Me.ProgressBarAdv1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
