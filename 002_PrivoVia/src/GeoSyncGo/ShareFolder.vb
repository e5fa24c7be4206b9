Namespace GeoSyncGo
''' <summary>
''' One media folder picked for a share: Name is "label[muid_g]", the folder made under the share;
''' SourcePath is the map's media folder for MUIDG; Cnt and Size are its file count and bytes.
''' A Structure, so a copy taken from a list must be put back to keep changes.
''' </summary>
Public Structure ShareFolder
    Public Name As String
    Public MUIDG As String
    Public SourcePath As String
    Public FullPath As String
    Public Cnt As Integer
    Public Size As Double
End Structure
End Namespace
