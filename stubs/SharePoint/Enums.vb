' Stands in for SharePoint's server object model (Microsoft.SharePoint, MOSS 2007), kept in a
' folder named by SHAREPOINT_STORE (see the README): the enumerations, with SharePoint's values.

Namespace Microsoft.SharePoint

    Public Enum SPBaseType
        DocumentLibrary = 1
    End Enum

    Public Enum SPListTemplateType
        DocumentLibrary = 101
        PictureLibrary = 109
    End Enum

    Public Enum SPFileLevel
        Published = 1
        Draft = 2
        Checkout = 255
    End Enum

    Public Enum SPCheckinType
        MinorCheckIn = 0
        MajorCheckIn = 1
        OverwriteCheckIn = 2
    End Enum

    Public Enum SPModerationStatusType
        Approved = 0
        Denied = 1
        Pending = 2
        Draft = 3
        Scheduled = 4
    End Enum

    Public Enum SPFileSystemObjectType
        File = 0
        Folder = 1
    End Enum

    ''' <summary>The field types a list column may have (the Type attribute of a Field in the XML).</summary>
    Public Enum SPFieldType
        Text = 2
        Note = 3
        DateTime = 4
        Choice = 6
        Lookup = 7
        [Boolean] = 8
        Number = 9
        Currency = 10
        URL = 11
        Computed = 12
        MultiChoice = 15
        File = 18
        User = 20
    End Enum

End Namespace
