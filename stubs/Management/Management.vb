' STAND-IN for the Windows Management Instrumentation queries of USB disk drives
' (System.Management, whose searcher throws NotImplementedException under Mono); a flash drive is a
' device these machines lack. The flash drives are the folders named in the environment variable
' IXROVIO_FLASH_DRIVES, separated by the path separator (":" here): each folder that exists is one
' plugged-in USB disk drive, with one partition, one logical disk and the folder as its root
' directory. Every query is answered with those drives. Only the members that belraLor calls are here.

''' <summary>
''' A query for the USB disk drives.
''' </summary>
Public Class ManagementObjectSearcher
    Implements IDisposable

    Public Const DrivesVariable As String = "IXROVIO_FLASH_DRIVES"

    Public Sub New(ByVal scope As String, ByVal queryString As String)
    End Sub

    ''' <summary>
    ''' One Win32_DiskDrive for each folder in IXROVIO_FLASH_DRIVES that exists.
    ''' </summary>
    Public Function [Get]() As List(Of ManagementObject)
        Dim drives As New List(Of ManagementObject)
        Dim folders As String = Environment.GetEnvironmentVariable(DrivesVariable)
        If folders Is Nothing Then Return drives
        For Each folder As String In folders.Split(Path.PathSeparator)
            If folder <> "" AndAlso Directory.Exists(folder) Then drives.Add(New ManagementObject("Win32_DiskDrive", folder))
        Next
        Return drives
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

''' <summary>
''' A drive, its partition, its logical disk or its root directory, all standing on one folder.
''' </summary>
Public Class ManagementObject
    ' Each class is related to the next: a drive to its partition, and so on.
    Private Shared ReadOnly chain() As String = {"Win32_DiskDrive", "Win32_DiskPartition", "Win32_LogicalDisk", "Win32_Directory"}
    Private ReadOnly _className As String
    Private ReadOnly _folder As String

    Friend Sub New(ByVal className As String, ByVal folder As String)
        _className = className
        _folder = folder
    End Sub

    Public Function GetRelated(ByVal relatedClass As String) As List(Of ManagementObject)
        Dim related As New List(Of ManagementObject)
        Dim position As Integer = Array.IndexOf(chain, _className)
        If position + 1 < chain.Length AndAlso chain(position + 1) = relatedClass Then related.Add(New ManagementObject(relatedClass, _folder))
        Return related
    End Function

    ''' <summary>
    ''' The one property read, the Name of a root directory: its folder, ending in a directory
    ''' separator as "e:\" does.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            Return _folder.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        End Get
    End Property
End Class

''' <summary>
''' What a failed query throws; folders give none.
''' </summary>
Public Class ManagementException
    Inherits Exception
End Class
