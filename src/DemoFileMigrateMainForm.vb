Imports Syncfusion.Windows.Forms.Chart.Utility
Imports Microsoft.SharePoint.Administration
Imports Microsoft.SharePoint
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Grouping
Imports System.Xml.Serialization
Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms.Tools.DateTimePickerLib
Imports Syncfusion.Windows.Forms.Tools
Imports System.Resources
Imports System.ServiceProcess
Imports System.Security.Principal
Partial Friend Class DemoFileMigrateMainForm
    Inherits Syncfusion.Windows.Forms.Office2007Form
End Class
