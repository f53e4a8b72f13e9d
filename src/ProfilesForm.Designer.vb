Partial Class ProfilesForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ButtonAdvRefresh As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ButtonAdvDelete As Syncfusion.Windows.Forms.ButtonAdv
    Friend WithEvents ButtonAdvLoadProfile As Syncfusion.Windows.Forms.ButtonAdv
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfilesForm))
        Me.ButtonAdvLoadProfile = New Syncfusion.Windows.Forms.ButtonAdv
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ButtonAdvRefresh = New Syncfusion.Windows.Forms.ButtonAdv
        Me.ButtonAdvDelete = New Syncfusion.Windows.Forms.ButtonAdv
        Me.SuspendLayout()
        '
        'ButtonAdvLoadProfile
        '
        Me.ButtonAdvLoadProfile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdvLoadProfile.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.ButtonAdvLoadProfile.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.RaisedOuter
        Me.ButtonAdvLoadProfile.Location = New System.Drawing.Point(632, 295)
        Me.ButtonAdvLoadProfile.Name = "ButtonAdvLoadProfile"
        Me.ButtonAdvLoadProfile.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.ButtonAdvLoadProfile.Size = New System.Drawing.Size(81, 28)
        Me.ButtonAdvLoadProfile.TabIndex = 16
        Me.ButtonAdvLoadProfile.Text = "Load Profile"
        Me.ButtonAdvLoadProfile.UseVisualStyle = True
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(12, 12)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(701, 267)
        Me.ListView1.TabIndex = 17
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Profile Name"
        Me.ColumnHeader1.Width = 147
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Source Path"
        Me.ColumnHeader2.Width = 188
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Destination Path"
        Me.ColumnHeader3.Width = 201
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Sync Direction"
        Me.ColumnHeader4.Width = 162
        '
        'ButtonAdvRefresh
        '
        Me.ButtonAdvRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdvRefresh.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.ButtonAdvRefresh.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.RaisedOuter
        Me.ButtonAdvRefresh.Location = New System.Drawing.Point(12, 295)
        Me.ButtonAdvRefresh.Name = "ButtonAdvRefresh"
        Me.ButtonAdvRefresh.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.ButtonAdvRefresh.Size = New System.Drawing.Size(81, 28)
        Me.ButtonAdvRefresh.TabIndex = 16
        Me.ButtonAdvRefresh.Text = "Refresh"
        Me.ButtonAdvRefresh.UseVisualStyle = True
        '
        'ButtonAdvDelete
        '
        Me.ButtonAdvDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdvDelete.Appearance = Syncfusion.Windows.Forms.ButtonAppearance.Office2007
        Me.ButtonAdvDelete.BorderStyleAdv = Syncfusion.Windows.Forms.ButtonAdvBorderStyle.RaisedOuter
        Me.ButtonAdvDelete.Location = New System.Drawing.Point(99, 295)
        Me.ButtonAdvDelete.Name = "ButtonAdvDelete"
        Me.ButtonAdvDelete.Office2007ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.ButtonAdvDelete.Size = New System.Drawing.Size(160, 28)
        Me.ButtonAdvDelete.TabIndex = 16
        Me.ButtonAdvDelete.Text = "Delete Selected Profiles"
        Me.ButtonAdvDelete.UseVisualStyle = True
        '
        'ProfilesForm
        '
        Me.ClientSize = New System.Drawing.Size(725, 335)
        Me.ColorScheme = Syncfusion.Windows.Forms.Office2007Theme.Silver
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.ButtonAdvDelete)
        Me.Controls.Add(Me.ButtonAdvRefresh)
        Me.Controls.Add(Me.ButtonAdvLoadProfile)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProfilesForm"
        Me.Text = "Profiles"
        Me.UseOffice2007SchemeBackColor = True
        Me.ResumeLayout(False)

    End Sub
End Class
