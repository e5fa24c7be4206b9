Namespace GeoSyncGo
''' <summary>
''' A blob found in cloud storage: its name within the folder that was listed, its extension and
''' the storage client's blob, which gives the full name, ETag, length, time and metadata.
''' </summary>
Public Class GoCloudBlob
    Private m_Blob As Microsoft.WindowsAzure.StorageClient.CloudBlob
    Private m_Name As String = ""
    Private m_Extension As String = ""
    ''' <summary>
    ''' Name is the part of the blob's name after its last "/". Extension is the text after the
    ''' last "." of Name, as the local file lists show it (the whole name when there is no ".").
    ''' </summary>
    Public Sub New(ByVal argBlob As Microsoft.WindowsAzure.StorageClient.CloudBlob)
        m_Blob = argBlob
        m_Name = argBlob.Name.Substring(argBlob.Name.LastIndexOf("/") + 1)
        Dim parts() As String = m_Name.Split(".")
        m_Extension = parts(parts.Length - 1)
    End Sub
    Public ReadOnly Property Name() As String
        Get
            Return m_Name
        End Get
    End Property
    Public ReadOnly Property Extension() As String
        Get
            Return m_Extension
        End Get
    End Property
    Public ReadOnly Property Blob() As Microsoft.WindowsAzure.StorageClient.CloudBlob
        Get
            Return m_Blob
        End Get
    End Property
End Class
End Namespace
