Namespace Global.TortaNixLiveFile

  Public Class MossSyncSettingsClass

    ''' <summary>
    ''' The direction of a run. Each direction carries the several names the forms, the profiles
    ''' and MOSSSyncClass use for it.
    ''' </summary>
    Public Enum SyncAction
      ''' <summary>
      ''' Names that share a value are the same member to the runtime, so File2Moss, FileToMOSS and
      ''' LocalDir2OsCloud compare equal, and ToString on such a value may give any of the names;
      ''' compare values, not names.
      ''' </summary>
      File2Moss = 0
      FileToMOSS = 0
      LocalDir2OsCloud = 0
      Moss2Folder = 1
      MOSSToFile = 1
      OsCloud2LocalDir = 1
      LocalFolderToMossLibrary = 2
      ''' <summary>
      ''' AddFolder is the same value, 3, as MossFolderToMossRoot.
      ''' </summary>
      MossFolderToMossRoot = 3
      AddFolder = 3
      MossFolderToMossFolder = 4
      Moss2Moss = 4
      MossFolderToMossLibrary = 5
    End Enum

    ''' <summary>
    ''' One run's settings, as the form, a profile, a recent item or a history file holds them.
    ''' </summary>
    <Serializable()> _
    Public Class MOSSSyncSettings
      ''' <summary>
      ''' As fields of a Serializable class, Abort and Pause are written out along with the rest
      ''' whenever an instance is serialized.
      ''' </summary>
      Public Abort As Boolean
      Public Pause As Boolean
      Public Action As SyncAction
      Public ActionProperties As New Hashtable
      Public File2Moss As Boolean
      Public Move As Boolean
      Public ProfileName As String = ""
      Public MossServer As String = ""
      Public SourceFolder As String = ""
      Public DestFolder As String = ""
      Public SourceMOSSFolderUrl As String = ""
      Public DestMOSSFolderUrl As String = ""
      Public SourceItems As New ArrayList
      Public FileTypes As New ArrayList
      ''' <summary>
      ''' CharMap is the only collection not created here, so it stays Nothing until assigned.
      ''' </summary>
      Public CharMap As Hashtable
      Public RequireApprovals As Boolean
      Public OrigFieldCreated As Boolean
      Public FixOwner As Boolean
      Public DeleteOnceCopied As Boolean
      Public CreateVersions As Boolean
      Public DateRange As Boolean
      Public UseRecycle As Boolean
      Public CopySubFolders As Boolean
      Public FixCreationDate As Boolean
      Public FixModificationDate As Boolean
      Public MaxFileSize As Boolean
      Public MaxFileSizeLimit As Long
      ''' <summary>
      ''' Both dates start at Date.MinValue until they are set.
      ''' </summary>
      Public ModifiedStartDate As Date
      Public ModifiedEndDate As Date
      Public OnlyFileTypes As Boolean
      Public Overwrite As Boolean
      Public OverwriteIfDifferent As Boolean
      Public AutoApprove As Boolean
      Public AutoCheckin As Boolean
      Public InlcudeOriginalPath As Boolean
      Public CreateTopLevelFolder As Boolean

      Public Sub New()
        ' Each new instance starts with "Method" set to "Start"; a second Add of that key throws,
        ' because Hashtable rejects duplicate keys.
        ActionProperties.Add("Method", "Start")
      End Sub
    End Class
  End Class
End Namespace
