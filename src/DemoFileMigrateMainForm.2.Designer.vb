Partial Class DemoFileMigrateMainForm
    Inherits Syncfusion.Windows.Forms.Office2007Form

End Class
