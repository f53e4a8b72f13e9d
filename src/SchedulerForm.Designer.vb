Partial Class SchedulerForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

    Friend WithEvents AutoLabel1 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents ComboBoxAdvProfiles As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents ButtonAdvAddSchedule As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ButtonAdvDelete As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents DateTimePickerAdvOnce As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
    Friend WithEvents RadioButtonAdvRunOnce As Syncfusion.Windows.Forms.Tools.RadioButtonAdv
    Friend WithEvents RadioButtonAdvRunEvery As Syncfusion.Windows.Forms.Tools.RadioButtonAdv
    Friend WithEvents ComboBoxAdvSchedule As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Friend WithEvents DateTimePickerAdvStartTime As Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
    Friend WithEvents AutoLabel2 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents AutoLabel4 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents AutoLabel3 As Syncfusion.Windows.Forms.Tools.AutoLabel
    Friend WithEvents ComboBoxAdvInterval As Syncfusion.Windows.Forms.Tools.ComboBoxAdv
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SchedulerForm))
        Me.ComboBoxAdvProfiles = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.AutoLabel1 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.ButtonAdvAddSchedule = New Syncfusion.Windows.Forms.ButtonAdv
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ButtonAdvDelete = New Syncfusion.Windows.Forms.ButtonAdv
        Me.DateTimePickerAdvOnce = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
        Me.RadioButtonAdvRunOnce = New Syncfusion.Windows.Forms.Tools.RadioButtonAdv
        Me.RadioButtonAdvRunEvery = New Syncfusion.Windows.Forms.Tools.RadioButtonAdv
        Me.ComboBoxAdvSchedule = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.ComboBoxAdvInterval = New Syncfusion.Windows.Forms.Tools.ComboBoxAdv
        Me.DateTimePickerAdvStartTime = New Syncfusion.Windows.Forms.Tools.DateTimePickerAdv
        Me.AutoLabel2 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.AutoLabel4 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        Me.AutoLabel3 = New Syncfusion.Windows.Forms.Tools.AutoLabel
        CType(Me.ComboBoxAdvProfiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePickerAdvOnce, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePickerAdvOnce.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioButtonAdvRunOnce, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioButtonAdvRunEvery, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxAdvSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxAdvInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePickerAdvStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePickerAdvStartTime.Calendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBoxAdvProfiles
        '
        Me.ComboBoxAdvProfiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.ComboBoxAdvProfiles.IgnoreThemeBackground = True
        Me.ComboBoxAdvProfiles.Location = New System.Drawing.Point(12, 25)
        Me.ComboBoxAdvProfiles.Name = "ComboBoxAdvProfiles"
        Me.ComboBoxAdvProfiles.Office2007ColorTheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.ComboBoxAdvProfiles.Size = New System.Drawing.Size(207, 22)
        Me.ComboBoxAdvProfiles.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.ComboBoxAdvProfiles.SuppressDropDownEvent = False
        Me.ComboBoxAdvProfiles.TabIndex = 0
        '
        'AutoLabel1
        '
        Me.AutoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel1.DX = 0
        Me.AutoLabel1.DY = 0
        Me.AutoLabel1.Location = New System.Drawing.Point(12, 9)
        Me.AutoLabel1.Name = "AutoLabel1"
        Me.AutoLabel1.Size = New System.Drawing.Size(54, 13)
        Me.AutoLabel1.TabIndex = 1
        Me.AutoLabel1.Text = "Profiles:"
        '
        'ButtonAdvAddSchedule
        '
        Me.ButtonAdvAddSchedule.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2003
        Me.ButtonAdvAddSchedule.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.RoundedRectangle
        Me.ButtonAdvAddSchedule.Location = New System.Drawing.Point(12, 331)
        Me.ButtonAdvAddSchedule.Name = "ButtonAdvAddSchedule"
        Me.ButtonAdvAddSchedule.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.ButtonAdvAddSchedule.Size = New System.Drawing.Size(164, 23)
        Me.ButtonAdvAddSchedule.TabIndex = 2
        Me.ButtonAdvAddSchedule.Text = "Add Scheduled Item"
        Me.ButtonAdvAddSchedule.UseVisualStyle = True
        '
        'ListView1
        '
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(236, 25)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(451, 358)
        Me.ListView1.TabIndex = 3
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ButtonAdvDelete
        '
        Me.ButtonAdvDelete.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2003
        Me.ButtonAdvDelete.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.RoundedRectangle
        Me.ButtonAdvDelete.Location = New System.Drawing.Point(12, 360)
        Me.ButtonAdvDelete.Name = "ButtonAdvDelete"
        Me.ButtonAdvDelete.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.ButtonAdvDelete.Size = New System.Drawing.Size(164, 23)
        Me.ButtonAdvDelete.TabIndex = 2
        Me.ButtonAdvDelete.Text = "Delete Selected"
        Me.ButtonAdvDelete.UseVisualStyle = True
        '
        'DateTimePickerAdvOnce
        '
        Me.DateTimePickerAdvOnce.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.DateTimePickerAdvOnce.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.DateTimePickerAdvOnce.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.DateTimePickerAdvOnce.Calendar.AllowMultipleSelection = False
        Me.DateTimePickerAdvOnce.Calendar.Culture = New System.Globalization.CultureInfo("en-GB")
        Me.DateTimePickerAdvOnce.Calendar.DaysFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.DateTimePickerAdvOnce.Calendar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DateTimePickerAdvOnce.Calendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerAdvOnce.Calendar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateTimePickerAdvOnce.Calendar.GridLines = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.DateTimePickerAdvOnce.Calendar.HeaderEndColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.DateTimePickerAdvOnce.Calendar.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DateTimePickerAdvOnce.Calendar.HeaderHeight = 20
        Me.DateTimePickerAdvOnce.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.DateTimePickerAdvOnce.Calendar.HeadForeColor = System.Drawing.SystemColors.ControlText
        Me.DateTimePickerAdvOnce.Calendar.HeadGradient = True
        Me.DateTimePickerAdvOnce.Calendar.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.DateTimePickerAdvOnce.Calendar.Name = "monthCalendar"
        Me.DateTimePickerAdvOnce.Calendar.Office2007Theme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.DateTimePickerAdvOnce.Calendar.ScrollButtonSize = New System.Drawing.Size(24, 24)
        Me.DateTimePickerAdvOnce.Calendar.SelectedDates = New Date(-1) {}
        Me.DateTimePickerAdvOnce.Calendar.Size = New System.Drawing.Size(206, 174)
        Me.DateTimePickerAdvOnce.Calendar.SizeToFit = True
        Me.DateTimePickerAdvOnce.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.DateTimePickerAdvOnce.Calendar.TabIndex = 0
        Me.DateTimePickerAdvOnce.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.DateTimePickerAdvOnce.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        '
        'DateTimePickerAdvOnce.Calendar.NoneButton
        '
        Me.DateTimePickerAdvOnce.Calendar.NoneButton.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.DateTimePickerAdvOnce.Calendar.NoneButton.Location = New System.Drawing.Point(134, 0)
        Me.DateTimePickerAdvOnce.Calendar.NoneButton.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.DateTimePickerAdvOnce.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.DateTimePickerAdvOnce.Calendar.NoneButton.Text = "None"
        Me.DateTimePickerAdvOnce.Calendar.NoneButton.UseVisualStyle = True
        '
        'DateTimePickerAdvOnce.Calendar.TodayButton
        '
        Me.DateTimePickerAdvOnce.Calendar.TodayButton.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.DateTimePickerAdvOnce.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.DateTimePickerAdvOnce.Calendar.TodayButton.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.DateTimePickerAdvOnce.Calendar.TodayButton.Size = New System.Drawing.Size(134, 20)
        Me.DateTimePickerAdvOnce.Calendar.TodayButton.Text = "Today"
        Me.DateTimePickerAdvOnce.Calendar.TodayButton.UseVisualStyle = True
        Me.DateTimePickerAdvOnce.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerAdvOnce.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.DateTimePickerAdvOnce.CalendarTitleForeColor = System.Drawing.SystemColors.ControlText
        Me.DateTimePickerAdvOnce.CustomFormat = "ddd d MMM yyyy hh:mm tt"
        Me.DateTimePickerAdvOnce.DropDownImage = Nothing
        Me.DateTimePickerAdvOnce.Enabled = False
        Me.DateTimePickerAdvOnce.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerAdvOnce.Location = New System.Drawing.Point(14, 81)
        Me.DateTimePickerAdvOnce.MinValue = New Date(CType(0, Long))
        Me.DateTimePickerAdvOnce.Name = "DateTimePickerAdvOnce"
        Me.DateTimePickerAdvOnce.Office2007Theme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.DateTimePickerAdvOnce.ShowCheckBox = False
        Me.DateTimePickerAdvOnce.Size = New System.Drawing.Size(205, 20)
        Me.DateTimePickerAdvOnce.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.DateTimePickerAdvOnce.TabIndex = 4
        Me.DateTimePickerAdvOnce.Value = New Date(2009, 5, 14, 8, 34, 4, 576)
        '
        'RadioButtonAdvRunOnce
        '
        Me.RadioButtonAdvRunOnce.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonAdvRunOnce.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvRunOnce.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.RadioButtonAdvRunOnce.GradientStart = System.Drawing.SystemColors.Control
        Me.RadioButtonAdvRunOnce.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvRunOnce.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.RadioButtonAdvRunOnce.Location = New System.Drawing.Point(13, 54)
        Me.RadioButtonAdvRunOnce.Name = "RadioButtonAdvRunOnce"
        Me.RadioButtonAdvRunOnce.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.RadioButtonAdvRunOnce.ShadowColor = System.Drawing.Color.Black
        Me.RadioButtonAdvRunOnce.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.RadioButtonAdvRunOnce.Size = New System.Drawing.Size(150, 21)
        Me.RadioButtonAdvRunOnce.TabIndex = 5
        Me.RadioButtonAdvRunOnce.Text = "Run Once"
        Me.RadioButtonAdvRunOnce.ThemesEnabled = True
        '
        'RadioButtonAdvRunEvery
        '
        Me.RadioButtonAdvRunEvery.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonAdvRunEvery.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvRunEvery.Checked = True
        Me.RadioButtonAdvRunEvery.GradientEnd = System.Drawing.SystemColors.ControlDark
        Me.RadioButtonAdvRunEvery.GradientStart = System.Drawing.SystemColors.Control
        Me.RadioButtonAdvRunEvery.HotBorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RadioButtonAdvRunEvery.ImageCheckBoxSize = New System.Drawing.Size(13, 13)
        Me.RadioButtonAdvRunEvery.Location = New System.Drawing.Point(13, 115)
        Me.RadioButtonAdvRunEvery.Name = "RadioButtonAdvRunEvery"
        Me.RadioButtonAdvRunEvery.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.RadioButtonAdvRunEvery.ShadowColor = System.Drawing.Color.Black
        Me.RadioButtonAdvRunEvery.ShadowOffset = New System.Drawing.Point(2, 2)
        Me.RadioButtonAdvRunEvery.Size = New System.Drawing.Size(150, 21)
        Me.RadioButtonAdvRunEvery.TabIndex = 5
        Me.RadioButtonAdvRunEvery.Text = "Schedule"
        Me.RadioButtonAdvRunEvery.ThemesEnabled = True
        '
        'ComboBoxAdvSchedule
        '
        Me.ComboBoxAdvSchedule.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.ComboBoxAdvSchedule.IgnoreThemeBackground = True
        Me.ComboBoxAdvSchedule.Items.AddRange(New Object() {"Minutes", "Hours", "Days", "Custom"})
        Me.ComboBoxAdvSchedule.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvSchedule, "Minutes"))
        Me.ComboBoxAdvSchedule.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvSchedule, "Hours"))
        Me.ComboBoxAdvSchedule.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvSchedule, "Days"))
        Me.ComboBoxAdvSchedule.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvSchedule, "Custom"))
        Me.ComboBoxAdvSchedule.Location = New System.Drawing.Point(107, 168)
        Me.ComboBoxAdvSchedule.Name = "ComboBoxAdvSchedule"
        Me.ComboBoxAdvSchedule.Office2007ColorTheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.ComboBoxAdvSchedule.Size = New System.Drawing.Size(78, 22)
        Me.ComboBoxAdvSchedule.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.ComboBoxAdvSchedule.SuppressDropDownEvent = False
        Me.ComboBoxAdvSchedule.TabIndex = 0
        '
        'ComboBoxAdvInterval
        '
        Me.ComboBoxAdvInterval.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.ComboBoxAdvInterval.IgnoreThemeBackground = True
        Me.ComboBoxAdvInterval.Items.AddRange(New Object() {"Minutes", "Hour(s)", "Day(s)", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat", "Sun", "Mon-Fri"})
        Me.ComboBoxAdvInterval.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvInterval, "Minutes"))
        Me.ComboBoxAdvInterval.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvInterval, "Hour(s)"))
        Me.ComboBoxAdvInterval.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvInterval, "Day(s)"))
        Me.ComboBoxAdvInterval.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvInterval, "Mon"))
        Me.ComboBoxAdvInterval.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvInterval, "Tue"))
        Me.ComboBoxAdvInterval.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvInterval, "Wed"))
        Me.ComboBoxAdvInterval.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvInterval, "Thu"))
        Me.ComboBoxAdvInterval.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvInterval, "Fri"))
        Me.ComboBoxAdvInterval.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvInterval, "Sat"))
        Me.ComboBoxAdvInterval.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvInterval, "Sun"))
        Me.ComboBoxAdvInterval.ItemsImageIndexes.Add(New Syncfusion.Windows.Forms.Tools.ComboBoxAdv.ImageIndexItem(Me.ComboBoxAdvInterval, "Mon-Fri"))
        Me.ComboBoxAdvInterval.Location = New System.Drawing.Point(14, 168)
        Me.ComboBoxAdvInterval.Name = "ComboBoxAdvInterval"
        Me.ComboBoxAdvInterval.Office2007ColorTheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.ComboBoxAdvInterval.Size = New System.Drawing.Size(78, 22)
        Me.ComboBoxAdvInterval.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.ComboBoxAdvInterval.SuppressDropDownEvent = False
        Me.ComboBoxAdvInterval.TabIndex = 0
        '
        'DateTimePickerAdvStartTime
        '
        Me.DateTimePickerAdvStartTime.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.DateTimePickerAdvStartTime.BorderColor = System.Drawing.Color.FromArgb(CType(CType(107, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(115, Byte), Integer))
        Me.DateTimePickerAdvStartTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.DateTimePickerAdvStartTime.Calendar.AllowMultipleSelection = False
        Me.DateTimePickerAdvStartTime.Calendar.Culture = New System.Globalization.CultureInfo("en-GB")
        Me.DateTimePickerAdvStartTime.Calendar.DaysFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.DateTimePickerAdvStartTime.Calendar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DateTimePickerAdvStartTime.Calendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerAdvStartTime.Calendar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DateTimePickerAdvStartTime.Calendar.GridLines = Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid
        Me.DateTimePickerAdvStartTime.Calendar.HeaderEndColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.DateTimePickerAdvStartTime.Calendar.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DateTimePickerAdvStartTime.Calendar.HeaderHeight = 20
        Me.DateTimePickerAdvStartTime.Calendar.HeaderStartColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.DateTimePickerAdvStartTime.Calendar.HeadForeColor = System.Drawing.SystemColors.ControlText
        Me.DateTimePickerAdvStartTime.Calendar.HeadGradient = True
        Me.DateTimePickerAdvStartTime.Calendar.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.DateTimePickerAdvStartTime.Calendar.Name = "monthCalendar"
        Me.DateTimePickerAdvStartTime.Calendar.Office2007Theme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.DateTimePickerAdvStartTime.Calendar.ScrollButtonSize = New System.Drawing.Size(24, 24)
        Me.DateTimePickerAdvStartTime.Calendar.SelectedDates = New Date(-1) {}
        Me.DateTimePickerAdvStartTime.Calendar.Size = New System.Drawing.Size(206, 174)
        Me.DateTimePickerAdvStartTime.Calendar.SizeToFit = True
        Me.DateTimePickerAdvStartTime.Calendar.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.DateTimePickerAdvStartTime.Calendar.TabIndex = 0
        Me.DateTimePickerAdvStartTime.Calendar.WeekFont = New System.Drawing.Font("Verdana", 8.0!)
        Me.DateTimePickerAdvStartTime.Calendar.WeekInterior = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.Vertical, System.Drawing.Color.PeachPuff, System.Drawing.Color.AntiqueWhite)
        '
        'DateTimePickerAdvStartTime.Calendar.NoneButton
        '
        Me.DateTimePickerAdvStartTime.Calendar.NoneButton.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.DateTimePickerAdvStartTime.Calendar.NoneButton.Location = New System.Drawing.Point(134, 0)
        Me.DateTimePickerAdvStartTime.Calendar.NoneButton.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.DateTimePickerAdvStartTime.Calendar.NoneButton.Size = New System.Drawing.Size(72, 20)
        Me.DateTimePickerAdvStartTime.Calendar.NoneButton.Text = "None"
        Me.DateTimePickerAdvStartTime.Calendar.NoneButton.UseVisualStyle = True
        '
        'DateTimePickerAdvStartTime.Calendar.TodayButton
        '
        Me.DateTimePickerAdvStartTime.Calendar.TodayButton.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.DateTimePickerAdvStartTime.Calendar.TodayButton.Location = New System.Drawing.Point(0, 0)
        Me.DateTimePickerAdvStartTime.Calendar.TodayButton.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.DateTimePickerAdvStartTime.Calendar.TodayButton.Size = New System.Drawing.Size(134, 20)
        Me.DateTimePickerAdvStartTime.Calendar.TodayButton.Text = "Today"
        Me.DateTimePickerAdvStartTime.Calendar.TodayButton.UseVisualStyle = True
        Me.DateTimePickerAdvStartTime.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePickerAdvStartTime.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.DateTimePickerAdvStartTime.CalendarTitleForeColor = System.Drawing.SystemColors.ControlText
        Me.DateTimePickerAdvStartTime.CustomFormat = "hh:mm tt"
        Me.DateTimePickerAdvStartTime.DropDownImage = Nothing
        Me.DateTimePickerAdvStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePickerAdvStartTime.Location = New System.Drawing.Point(107, 194)
        Me.DateTimePickerAdvStartTime.MinValue = New Date(CType(0, Long))
        Me.DateTimePickerAdvStartTime.Name = "DateTimePickerAdvStartTime"
        Me.DateTimePickerAdvStartTime.Office2007Theme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.DateTimePickerAdvStartTime.ShowCheckBox = False
        Me.DateTimePickerAdvStartTime.ShowDropButton = False
        Me.DateTimePickerAdvStartTime.Size = New System.Drawing.Size(70, 20)
        Me.DateTimePickerAdvStartTime.Style = Syncfusion.Windows.Forms.VisualStyle.Office2007
        Me.DateTimePickerAdvStartTime.TabIndex = 4
        Me.DateTimePickerAdvStartTime.Value = New Date(2009, 5, 14, 8, 34, 4, 576)
        '
        'AutoLabel2
        '
        Me.AutoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel2.DX = 0
        Me.AutoLabel2.DY = 0
        Me.AutoLabel2.Location = New System.Drawing.Point(56, 198)
        Me.AutoLabel2.Name = "AutoLabel2"
        Me.AutoLabel2.Size = New System.Drawing.Size(45, 13)
        Me.AutoLabel2.TabIndex = 1
        Me.AutoLabel2.Text = "Run At"
        '
        'AutoLabel4
        '
        Me.AutoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel4.DX = 0
        Me.AutoLabel4.DY = 0
        Me.AutoLabel4.Location = New System.Drawing.Point(14, 151)
        Me.AutoLabel4.Name = "AutoLabel4"
        Me.AutoLabel4.Size = New System.Drawing.Size(66, 13)
        Me.AutoLabel4.TabIndex = 1
        Me.AutoLabel4.Text = "Run Every"
        '
        'AutoLabel3
        '
        Me.AutoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.AutoLabel3.DX = 0
        Me.AutoLabel3.DY = 0
        Me.AutoLabel3.Location = New System.Drawing.Point(106, 152)
        Me.AutoLabel3.Name = "AutoLabel3"
        Me.AutoLabel3.Size = New System.Drawing.Size(40, 13)
        Me.AutoLabel3.TabIndex = 1
        Me.AutoLabel3.Text = "Every"
        '
        'SchedulerForm
        '
        Me.ClientSize = New System.Drawing.Size(699, 405)
        Me.ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.Controls.Add(Me.RadioButtonAdvRunEvery)
        Me.Controls.Add(Me.RadioButtonAdvRunOnce)
        Me.Controls.Add(Me.DateTimePickerAdvOnce)
        Me.Controls.Add(Me.DateTimePickerAdvStartTime)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.AutoLabel4)
        Me.Controls.Add(Me.AutoLabel3)
        Me.Controls.Add(Me.AutoLabel2)
        Me.Controls.Add(Me.ButtonAdvDelete)
        Me.Controls.Add(Me.ButtonAdvAddSchedule)
        Me.Controls.Add(Me.AutoLabel1)
        Me.Controls.Add(Me.ComboBoxAdvInterval)
        Me.Controls.Add(Me.ComboBoxAdvSchedule)
        Me.Controls.Add(Me.ComboBoxAdvProfiles)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SchedulerForm"
        Me.Text = "Scheduling"
        Me.UseOffice2007SchemeBackColor = True
        CType(Me.ComboBoxAdvProfiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePickerAdvOnce.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePickerAdvOnce, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioButtonAdvRunOnce, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioButtonAdvRunEvery, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxAdvSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxAdvInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePickerAdvStartTime.Calendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePickerAdvStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
