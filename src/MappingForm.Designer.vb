Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools

Partial Class MappingForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

    Friend WithEvents TextBoxChar1 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxMapChar1 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxChar2 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar2 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel2 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxChar3 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar3 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel3 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxChar4 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar4 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel4 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxChar5 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar5 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel5 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxChar6 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar6 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel6 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxChar7 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar7 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel7 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxChar8 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar8 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel8 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxChar9 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar9 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel9 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxChar10 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar10 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel10 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxChar11 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxChar12 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxChar13 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar11 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar12 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar13 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel11 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents AutoLabel12 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents AutoLabel13 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents TextBoxChar14 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxChar15 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar14 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents TextBoxMapChar15 As Syncfusion.Windows.Forms.Tools.TextBoxExt
    Friend WithEvents AutoLabel14 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents AutoLabel15 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents AutoLabel16 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents AutoLabel17 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents ButtonAdvClose As Syncfusion.Windows.Forms.ButtonAdv
    
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MappingForm))
        Me.ButtonAdvClose = New Syncfusion.Windows.Forms.ButtonAdv
        Me.TextBoxChar1 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel1 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.TextBoxMapChar1 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxChar2 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar2 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel2 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.TextBoxChar3 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar3 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel3 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.TextBoxChar4 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar4 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel4 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.TextBoxChar5 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar5 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel5 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.TextBoxChar6 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar6 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel6 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.TextBoxChar7 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar7 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel7 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.TextBoxChar8 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar8 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel8 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.TextBoxChar9 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar9 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel9 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.TextBoxChar10 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar10 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel10 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.TextBoxChar11 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxChar12 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxChar13 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar11 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar12 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar13 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel11 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.AutoLabel12 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.AutoLabel13 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.TextBoxChar14 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxChar15 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar14 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.TextBoxMapChar15 = New Syncfusion.Windows.Forms.Tools.TextBoxExt
        Me.AutoLabel14 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.AutoLabel15 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.AutoLabel16 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.AutoLabel17 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.SuspendLayout()
        '
        'ButtonAdvClose
        '
        Me.ButtonAdvClose.Appearance = CType(3, Syncfusion.Windows.Forms.ButtonAppearance)
        Me.ButtonAdvClose.BorderStyleAdv = CType(6, Syncfusion.Windows.Forms.ButtonAdvBorderStyle)
        Me.ButtonAdvClose.Location = New System.Drawing.Point(146, 416)
        Me.ButtonAdvClose.Name = "ButtonAdvClose"
        Me.ButtonAdvClose.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.ButtonAdvClose.Size = New System.Drawing.Size(81, 28)
        Me.ButtonAdvClose.TabIndex = 16
        Me.ButtonAdvClose.Text = "Close"
        Me.ButtonAdvClose.UseVisualStyle = True
        '
        'TextBoxChar1
        '
        Me.TextBoxChar1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar1.Location = New System.Drawing.Point(7, 26)
        Me.TextBoxChar1.Name = "TextBoxChar1"
        Me.TextBoxChar1.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar1.ReadOnly = True
        Me.TextBoxChar1.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar1.TabIndex = 17
        Me.TextBoxChar1.TabStop = False
        Me.TextBoxChar1.Text = "{"
        Me.TextBoxChar1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AutoLabel1
        '
        Me.AutoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel1.DX = 0
        Me.AutoLabel1.DY = 0
        Me.AutoLabel1.Location = New System.Drawing.Point(51, 29)
        Me.AutoLabel1.Name = "AutoLabel1"
        Me.AutoLabel1.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel1.TabIndex = 19
        Me.AutoLabel1.Text = "Map To:"
        '
        'TextBoxMapChar1
        '
        Me.TextBoxMapChar1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar1.Location = New System.Drawing.Point(114, 26)
        Me.TextBoxMapChar1.Name = "TextBoxMapChar1"
        Me.TextBoxMapChar1.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar1.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar1.TabIndex = 1
        Me.TextBoxMapChar1.Text = "_"
        '
        'TextBoxChar2
        '
        Me.TextBoxChar2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar2.Location = New System.Drawing.Point(7, 52)
        Me.TextBoxChar2.Name = "TextBoxChar2"
        Me.TextBoxChar2.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar2.ReadOnly = True
        Me.TextBoxChar2.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar2.TabIndex = 17
        Me.TextBoxChar2.TabStop = False
        Me.TextBoxChar2.Text = "}"
        Me.TextBoxChar2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMapChar2
        '
        Me.TextBoxMapChar2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar2.Location = New System.Drawing.Point(114, 52)
        Me.TextBoxMapChar2.Name = "TextBoxMapChar2"
        Me.TextBoxMapChar2.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar2.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar2.TabIndex = 2
        Me.TextBoxMapChar2.Text = "_"
        '
        'AutoLabel2
        '
        Me.AutoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel2.DX = 0
        Me.AutoLabel2.DY = 0
        Me.AutoLabel2.Location = New System.Drawing.Point(51, 55)
        Me.AutoLabel2.Name = "AutoLabel2"
        Me.AutoLabel2.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel2.TabIndex = 19
        Me.AutoLabel2.Text = "Map To:"
        '
        'TextBoxChar3
        '
        Me.TextBoxChar3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar3.Location = New System.Drawing.Point(7, 78)
        Me.TextBoxChar3.Name = "TextBoxChar3"
        Me.TextBoxChar3.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar3.ReadOnly = True
        Me.TextBoxChar3.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar3.TabIndex = 17
        Me.TextBoxChar3.TabStop = False
        Me.TextBoxChar3.Text = "&"
        Me.TextBoxChar3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMapChar3
        '
        Me.TextBoxMapChar3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar3.Location = New System.Drawing.Point(114, 78)
        Me.TextBoxMapChar3.Name = "TextBoxMapChar3"
        Me.TextBoxMapChar3.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar3.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar3.TabIndex = 3
        Me.TextBoxMapChar3.Text = "_"
        '
        'AutoLabel3
        '
        Me.AutoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel3.DX = 0
        Me.AutoLabel3.DY = 0
        Me.AutoLabel3.Location = New System.Drawing.Point(51, 81)
        Me.AutoLabel3.Name = "AutoLabel3"
        Me.AutoLabel3.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel3.TabIndex = 19
        Me.AutoLabel3.Text = "Map To:"
        '
        'TextBoxChar4
        '
        Me.TextBoxChar4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar4.Location = New System.Drawing.Point(7, 104)
        Me.TextBoxChar4.Name = "TextBoxChar4"
        Me.TextBoxChar4.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar4.ReadOnly = True
        Me.TextBoxChar4.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar4.TabIndex = 17
        Me.TextBoxChar4.TabStop = False
        Me.TextBoxChar4.Text = "%"
        Me.TextBoxChar4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMapChar4
        '
        Me.TextBoxMapChar4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar4.Location = New System.Drawing.Point(114, 104)
        Me.TextBoxMapChar4.Name = "TextBoxMapChar4"
        Me.TextBoxMapChar4.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar4.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar4.TabIndex = 4
        Me.TextBoxMapChar4.Text = "_"
        '
        'AutoLabel4
        '
        Me.AutoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel4.DX = 0
        Me.AutoLabel4.DY = 0
        Me.AutoLabel4.Location = New System.Drawing.Point(51, 107)
        Me.AutoLabel4.Name = "AutoLabel4"
        Me.AutoLabel4.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel4.TabIndex = 19
        Me.AutoLabel4.Text = "Map To:"
        '
        'TextBoxChar5
        '
        Me.TextBoxChar5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar5.Location = New System.Drawing.Point(7, 130)
        Me.TextBoxChar5.Name = "TextBoxChar5"
        Me.TextBoxChar5.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar5.ReadOnly = True
        Me.TextBoxChar5.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar5.TabIndex = 17
        Me.TextBoxChar5.TabStop = False
        Me.TextBoxChar5.Text = "~"
        Me.TextBoxChar5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMapChar5
        '
        Me.TextBoxMapChar5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar5.Location = New System.Drawing.Point(114, 130)
        Me.TextBoxMapChar5.Name = "TextBoxMapChar5"
        Me.TextBoxMapChar5.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar5.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar5.TabIndex = 5
        Me.TextBoxMapChar5.Text = "_"
        '
        'AutoLabel5
        '
        Me.AutoLabel5.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel5.DX = 0
        Me.AutoLabel5.DY = 0
        Me.AutoLabel5.Location = New System.Drawing.Point(51, 133)
        Me.AutoLabel5.Name = "AutoLabel5"
        Me.AutoLabel5.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel5.TabIndex = 19
        Me.AutoLabel5.Text = "Map To:"
        '
        'TextBoxChar6
        '
        Me.TextBoxChar6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar6.Location = New System.Drawing.Point(7, 156)
        Me.TextBoxChar6.Name = "TextBoxChar6"
        Me.TextBoxChar6.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar6.ReadOnly = True
        Me.TextBoxChar6.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar6.TabIndex = 17
        Me.TextBoxChar6.TabStop = False
        Me.TextBoxChar6.Text = """"
        Me.TextBoxChar6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMapChar6
        '
        Me.TextBoxMapChar6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar6.Location = New System.Drawing.Point(114, 156)
        Me.TextBoxMapChar6.Name = "TextBoxMapChar6"
        Me.TextBoxMapChar6.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar6.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar6.TabIndex = 6
        Me.TextBoxMapChar6.Text = "_"
        '
        'AutoLabel6
        '
        Me.AutoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel6.DX = 0
        Me.AutoLabel6.DY = 0
        Me.AutoLabel6.Location = New System.Drawing.Point(51, 159)
        Me.AutoLabel6.Name = "AutoLabel6"
        Me.AutoLabel6.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel6.TabIndex = 19
        Me.AutoLabel6.Text = "Map To:"
        '
        'TextBoxChar7
        '
        Me.TextBoxChar7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar7.Location = New System.Drawing.Point(7, 182)
        Me.TextBoxChar7.Name = "TextBoxChar7"
        Me.TextBoxChar7.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar7.ReadOnly = True
        Me.TextBoxChar7.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar7.TabIndex = 17
        Me.TextBoxChar7.TabStop = False
        Me.TextBoxChar7.Text = "|"
        Me.TextBoxChar7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMapChar7
        '
        Me.TextBoxMapChar7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar7.Location = New System.Drawing.Point(114, 182)
        Me.TextBoxMapChar7.Name = "TextBoxMapChar7"
        Me.TextBoxMapChar7.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar7.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar7.TabIndex = 7
        Me.TextBoxMapChar7.Text = "_"
        '
        'AutoLabel7
        '
        Me.AutoLabel7.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel7.DX = 0
        Me.AutoLabel7.DY = 0
        Me.AutoLabel7.Location = New System.Drawing.Point(51, 185)
        Me.AutoLabel7.Name = "AutoLabel7"
        Me.AutoLabel7.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel7.TabIndex = 19
        Me.AutoLabel7.Text = "Map To:"
        '
        'TextBoxChar8
        '
        Me.TextBoxChar8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar8.Location = New System.Drawing.Point(7, 208)
        Me.TextBoxChar8.Name = "TextBoxChar8"
        Me.TextBoxChar8.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar8.ReadOnly = True
        Me.TextBoxChar8.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar8.TabIndex = 17
        Me.TextBoxChar8.TabStop = False
        Me.TextBoxChar8.Text = "*"
        Me.TextBoxChar8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMapChar8
        '
        Me.TextBoxMapChar8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar8.Location = New System.Drawing.Point(114, 208)
        Me.TextBoxMapChar8.Name = "TextBoxMapChar8"
        Me.TextBoxMapChar8.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar8.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar8.TabIndex = 8
        Me.TextBoxMapChar8.Text = "_"
        '
        'AutoLabel8
        '
        Me.AutoLabel8.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel8.DX = 0
        Me.AutoLabel8.DY = 0
        Me.AutoLabel8.Location = New System.Drawing.Point(51, 211)
        Me.AutoLabel8.Name = "AutoLabel8"
        Me.AutoLabel8.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel8.TabIndex = 19
        Me.AutoLabel8.Text = "Map To:"
        '
        'TextBoxChar9
        '
        Me.TextBoxChar9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar9.Location = New System.Drawing.Point(7, 234)
        Me.TextBoxChar9.Name = "TextBoxChar9"
        Me.TextBoxChar9.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar9.ReadOnly = True
        Me.TextBoxChar9.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar9.TabIndex = 17
        Me.TextBoxChar9.TabStop = False
        Me.TextBoxChar9.Text = ":"
        Me.TextBoxChar9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMapChar9
        '
        Me.TextBoxMapChar9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar9.Location = New System.Drawing.Point(114, 234)
        Me.TextBoxMapChar9.Name = "TextBoxMapChar9"
        Me.TextBoxMapChar9.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar9.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar9.TabIndex = 9
        Me.TextBoxMapChar9.Text = "_"
        '
        'AutoLabel9
        '
        Me.AutoLabel9.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel9.DX = 0
        Me.AutoLabel9.DY = 0
        Me.AutoLabel9.Location = New System.Drawing.Point(51, 237)
        Me.AutoLabel9.Name = "AutoLabel9"
        Me.AutoLabel9.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel9.TabIndex = 19
        Me.AutoLabel9.Text = "Map To:"
        '
        'TextBoxChar10
        '
        Me.TextBoxChar10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar10.Location = New System.Drawing.Point(7, 260)
        Me.TextBoxChar10.Name = "TextBoxChar10"
        Me.TextBoxChar10.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar10.ReadOnly = True
        Me.TextBoxChar10.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar10.TabIndex = 17
        Me.TextBoxChar10.TabStop = False
        Me.TextBoxChar10.Text = "<"
        Me.TextBoxChar10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMapChar10
        '
        Me.TextBoxMapChar10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar10.Location = New System.Drawing.Point(114, 260)
        Me.TextBoxMapChar10.Name = "TextBoxMapChar10"
        Me.TextBoxMapChar10.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar10.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar10.TabIndex = 10
        Me.TextBoxMapChar10.Text = "_"
        '
        'AutoLabel10
        '
        Me.AutoLabel10.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel10.DX = 0
        Me.AutoLabel10.DY = 0
        Me.AutoLabel10.Location = New System.Drawing.Point(51, 263)
        Me.AutoLabel10.Name = "AutoLabel10"
        Me.AutoLabel10.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel10.TabIndex = 19
        Me.AutoLabel10.Text = "Map To:"
        '
        'TextBoxChar11
        '
        Me.TextBoxChar11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar11.Location = New System.Drawing.Point(7, 286)
        Me.TextBoxChar11.Name = "TextBoxChar11"
        Me.TextBoxChar11.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar11.ReadOnly = True
        Me.TextBoxChar11.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar11.TabIndex = 17
        Me.TextBoxChar11.TabStop = False
        Me.TextBoxChar11.Text = ">"
        Me.TextBoxChar11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxChar12
        '
        Me.TextBoxChar12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar12.Location = New System.Drawing.Point(7, 312)
        Me.TextBoxChar12.Name = "TextBoxChar12"
        Me.TextBoxChar12.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar12.ReadOnly = True
        Me.TextBoxChar12.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar12.TabIndex = 17
        Me.TextBoxChar12.TabStop = False
        Me.TextBoxChar12.Text = "?"
        Me.TextBoxChar12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxChar13
        '
        Me.TextBoxChar13.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar13.Location = New System.Drawing.Point(7, 338)
        Me.TextBoxChar13.Name = "TextBoxChar13"
        Me.TextBoxChar13.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar13.ReadOnly = True
        Me.TextBoxChar13.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar13.TabIndex = 17
        Me.TextBoxChar13.TabStop = False
        Me.TextBoxChar13.Text = "/"
        Me.TextBoxChar13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMapChar11
        '
        Me.TextBoxMapChar11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar11.Location = New System.Drawing.Point(114, 286)
        Me.TextBoxMapChar11.Name = "TextBoxMapChar11"
        Me.TextBoxMapChar11.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar11.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar11.TabIndex = 11
        Me.TextBoxMapChar11.Text = "_"
        '
        'TextBoxMapChar12
        '
        Me.TextBoxMapChar12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar12.Location = New System.Drawing.Point(114, 312)
        Me.TextBoxMapChar12.Name = "TextBoxMapChar12"
        Me.TextBoxMapChar12.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar12.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar12.TabIndex = 12
        Me.TextBoxMapChar12.Text = "_"
        '
        'TextBoxMapChar13
        '
        Me.TextBoxMapChar13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar13.Location = New System.Drawing.Point(114, 338)
        Me.TextBoxMapChar13.Name = "TextBoxMapChar13"
        Me.TextBoxMapChar13.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar13.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar13.TabIndex = 13
        Me.TextBoxMapChar13.Text = "_"
        '
        'AutoLabel11
        '
        Me.AutoLabel11.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel11.DX = 0
        Me.AutoLabel11.DY = 0
        Me.AutoLabel11.Location = New System.Drawing.Point(51, 289)
        Me.AutoLabel11.Name = "AutoLabel11"
        Me.AutoLabel11.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel11.TabIndex = 19
        Me.AutoLabel11.Text = "Map To:"
        '
        'AutoLabel12
        '
        Me.AutoLabel12.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel12.DX = 0
        Me.AutoLabel12.DY = 0
        Me.AutoLabel12.Location = New System.Drawing.Point(51, 315)
        Me.AutoLabel12.Name = "AutoLabel12"
        Me.AutoLabel12.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel12.TabIndex = 19
        Me.AutoLabel12.Text = "Map To:"
        '
        'AutoLabel13
        '
        Me.AutoLabel13.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel13.DX = 0
        Me.AutoLabel13.DY = 0
        Me.AutoLabel13.Location = New System.Drawing.Point(51, 341)
        Me.AutoLabel13.Name = "AutoLabel13"
        Me.AutoLabel13.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel13.TabIndex = 19
        Me.AutoLabel13.Text = "Map To:"
        '
        'TextBoxChar14
        '
        Me.TextBoxChar14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar14.Location = New System.Drawing.Point(7, 364)
        Me.TextBoxChar14.Name = "TextBoxChar14"
        Me.TextBoxChar14.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar14.ReadOnly = True
        Me.TextBoxChar14.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar14.TabIndex = 17
        Me.TextBoxChar14.TabStop = False
        Me.TextBoxChar14.Text = "\"
        Me.TextBoxChar14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxChar15
        '
        Me.TextBoxChar15.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBoxChar15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxChar15.Location = New System.Drawing.Point(7, 390)
        Me.TextBoxChar15.Name = "TextBoxChar15"
        Me.TextBoxChar15.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxChar15.ReadOnly = True
        Me.TextBoxChar15.Size = New System.Drawing.Size(36, 21)
        Me.TextBoxChar15.TabIndex = 17
        Me.TextBoxChar15.TabStop = False
        Me.TextBoxChar15.Text = "#"
        Me.TextBoxChar15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxMapChar14
        '
        Me.TextBoxMapChar14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar14.Location = New System.Drawing.Point(114, 364)
        Me.TextBoxMapChar14.Name = "TextBoxMapChar14"
        Me.TextBoxMapChar14.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar14.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar14.TabIndex = 14
        Me.TextBoxMapChar14.Text = "_"
        '
        'TextBoxMapChar15
        '
        Me.TextBoxMapChar15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxMapChar15.Location = New System.Drawing.Point(114, 390)
        Me.TextBoxMapChar15.Name = "TextBoxMapChar15"
        Me.TextBoxMapChar15.OverflowIndicatorToolTipText = Nothing
        Me.TextBoxMapChar15.Size = New System.Drawing.Size(113, 21)
        Me.TextBoxMapChar15.TabIndex = 15
        Me.TextBoxMapChar15.Text = "_"
        '
        'AutoLabel14
        '
        Me.AutoLabel14.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel14.DX = 0
        Me.AutoLabel14.DY = 0
        Me.AutoLabel14.Location = New System.Drawing.Point(51, 367)
        Me.AutoLabel14.Name = "AutoLabel14"
        Me.AutoLabel14.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel14.TabIndex = 19
        Me.AutoLabel14.Text = "Map To:"
        '
        'AutoLabel15
        '
        Me.AutoLabel15.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel15.DX = 0
        Me.AutoLabel15.DY = 0
        Me.AutoLabel15.Location = New System.Drawing.Point(51, 393)
        Me.AutoLabel15.Name = "AutoLabel15"
        Me.AutoLabel15.Size = New System.Drawing.Size(53, 13)
        Me.AutoLabel15.TabIndex = 19
        Me.AutoLabel15.Text = "Map To:"
        '
        'AutoLabel16
        '
        Me.AutoLabel16.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel16.DX = 0
        Me.AutoLabel16.DY = 0
        Me.AutoLabel16.Location = New System.Drawing.Point(7, 10)
        Me.AutoLabel16.Name = "AutoLabel16"
        Me.AutoLabel16.Size = New System.Drawing.Size(64, 13)
        Me.AutoLabel16.TabIndex = 0
        Me.AutoLabel16.Text = "Character"
        '
        'AutoLabel17
        '
        Me.AutoLabel17.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel17.DX = 0
        Me.AutoLabel17.DY = 0
        Me.AutoLabel17.Location = New System.Drawing.Point(114, 10)
        Me.AutoLabel17.Name = "AutoLabel17"
        Me.AutoLabel17.Size = New System.Drawing.Size(108, 13)
        Me.AutoLabel17.TabIndex = 0
        Me.AutoLabel17.Text = "Character/Phrase"
        '
        'MappingForm
        '
        Me.ClientSize = New System.Drawing.Size(246, 456)
        Me.ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.Controls.Add(Me.AutoLabel13)
        Me.Controls.Add(Me.AutoLabel10)
        Me.Controls.Add(Me.AutoLabel15)
        Me.Controls.Add(Me.AutoLabel12)
        Me.Controls.Add(Me.AutoLabel9)
        Me.Controls.Add(Me.AutoLabel14)
        Me.Controls.Add(Me.AutoLabel11)
        Me.Controls.Add(Me.AutoLabel8)
        Me.Controls.Add(Me.AutoLabel7)
        Me.Controls.Add(Me.AutoLabel6)
        Me.Controls.Add(Me.AutoLabel5)
        Me.Controls.Add(Me.AutoLabel4)
        Me.Controls.Add(Me.AutoLabel3)
        Me.Controls.Add(Me.AutoLabel2)
        Me.Controls.Add(Me.AutoLabel17)
        Me.Controls.Add(Me.AutoLabel16)
        Me.Controls.Add(Me.AutoLabel1)
        Me.Controls.Add(Me.TextBoxMapChar13)
        Me.Controls.Add(Me.TextBoxMapChar10)
        Me.Controls.Add(Me.TextBoxMapChar15)
        Me.Controls.Add(Me.TextBoxMapChar12)
        Me.Controls.Add(Me.TextBoxMapChar9)
        Me.Controls.Add(Me.TextBoxMapChar14)
        Me.Controls.Add(Me.TextBoxMapChar11)
        Me.Controls.Add(Me.TextBoxChar13)
        Me.Controls.Add(Me.TextBoxChar15)
        Me.Controls.Add(Me.TextBoxMapChar8)
        Me.Controls.Add(Me.TextBoxChar12)
        Me.Controls.Add(Me.TextBoxChar14)
        Me.Controls.Add(Me.TextBoxChar10)
        Me.Controls.Add(Me.TextBoxChar11)
        Me.Controls.Add(Me.TextBoxChar9)
        Me.Controls.Add(Me.TextBoxChar8)
        Me.Controls.Add(Me.TextBoxMapChar7)
        Me.Controls.Add(Me.TextBoxChar7)
        Me.Controls.Add(Me.TextBoxMapChar6)
        Me.Controls.Add(Me.TextBoxChar6)
        Me.Controls.Add(Me.TextBoxMapChar5)
        Me.Controls.Add(Me.TextBoxChar5)
        Me.Controls.Add(Me.TextBoxMapChar4)
        Me.Controls.Add(Me.TextBoxChar4)
        Me.Controls.Add(Me.TextBoxMapChar3)
        Me.Controls.Add(Me.TextBoxChar3)
        Me.Controls.Add(Me.TextBoxMapChar2)
        Me.Controls.Add(Me.TextBoxChar2)
        Me.Controls.Add(Me.TextBoxMapChar1)
        Me.Controls.Add(Me.TextBoxChar1)
        Me.Controls.Add(Me.ButtonAdvClose)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MappingForm"
        Me.Text = "Mappings"
        Me.UseOffice2007SchemeBackColor = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
