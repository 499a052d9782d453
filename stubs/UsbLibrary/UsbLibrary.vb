' STAND-IN for the USB HID library of the quiz pads' interface box, a device these machines lack.
' The device is the text file named by the environment variable IXROVIO_PADS: while that file
' exists, the device is present. Each line appended to it is one input report, its bytes written
' as numbers separated by spaces (e.g. "0 0 30 31 31 0": the third to fifth are strings one to
' three, one bit a pad); the report is raised as OnDataRecieved on the UI thread. SendData
' appends each output report as a line to the same name plus ".out". Only the members that
' belraLor calls are here.

''' <summary>
''' The interface box's port. SpecifiedDevice is Nothing while the device file is missing.
''' </summary>
Public Class UsbHidPort
    Inherits System.ComponentModel.Component

    Public Const DeviceVariable As String = "IXROVIO_PADS"

    Public Event OnDataRecieved(ByVal sender As Object, ByVal args As DataRecievedEventArgs)

    Public VendorId As Integer
    Public ProductId As Integer

    Private ReadOnly _path As String = Environment.GetEnvironmentVariable(DeviceVariable)
    Private _device As SpecifiedDevice
    Private _position As Long
    ' A WinForms timer ticks on the thread that made the port, so reports reach the UI thread.
    Private WithEvents _poll As New System.Windows.Forms.Timer With {.Interval = 50}

    Public Sub New()
        ' Lines already in the file were sent before the port opened.
        If isPresent() Then _position = New FileInfo(_path).Length
        _poll.Start()
    End Sub

    Public ReadOnly Property SpecifiedDevice As SpecifiedDevice
        Get
            If Not isPresent() Then Return Nothing
            If _device Is Nothing Then _device = New SpecifiedDevice(_path & ".out")
            Return _device
        End Get
    End Property

    Private Function isPresent() As Boolean
        Return Not String.IsNullOrEmpty(_path) AndAlso File.Exists(_path)
    End Function

    Private Sub poll(ByVal sender As Object, ByVal e As EventArgs) Handles _poll.Tick
        If Not isPresent() Then _position = 0 : Exit Sub
        Dim received As String
        Using stream As New FileStream(_path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite Or FileShare.Delete)
            ' A shorter file was written anew.
            If stream.Length < _position Then _position = 0
            stream.Seek(_position, SeekOrigin.Begin)
            received = New StreamReader(stream).ReadToEnd()
        End Using
        ' Only whole lines are reports; the rest waits for its line end.
        Dim length As Integer = received.LastIndexOf(ControlChars.Lf) + 1
        If length = 0 Then Exit Sub
        _position += Text.Encoding.UTF8.GetByteCount(received.Substring(0, length))
        For Each line As String In received.Substring(0, length).Split(ControlChars.Lf)
            Dim report As Byte() = SpecifiedDevice.parseReport(line)
            If report IsNot Nothing Then RaiseEvent OnDataRecieved(Me, New DataRecievedEventArgs(report))
        Next
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then _poll.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class

''' <summary>
''' A HID device's report sizes. Reports start with the report id in byte 0.
''' </summary>
Public MustInherit Class HIDDevice

    Public Const ReportLength As Integer = 9

    Public ReadOnly Property OutputReportLength As Integer
        Get
            Return ReportLength
        End Get
    End Property

End Class

''' <summary>
''' The interface box, found by the port; output reports go to its ".out" file.
''' </summary>
Public Class SpecifiedDevice
    Inherits HIDDevice

    Private ReadOnly _outPath As String

    Friend Sub New(ByVal outPath As String)
        _outPath = outPath
    End Sub

    Public Sub SendData(ByVal data As Byte())
        File.AppendAllText(_outPath, String.Join(" ", data) & ControlChars.Lf)
    End Sub

    ''' <summary>
    ''' A line of numbers as a full-length report; Nothing for a blank or unreadable line.
    ''' </summary>
    Friend Shared Function parseReport(ByVal line As String) As Byte()
        Dim parts As String() = line.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr}, StringSplitOptions.RemoveEmptyEntries)
        If parts.Length = 0 Then Return Nothing
        Dim report(Math.Max(parts.Length, ReportLength) - 1) As Byte
        For i As Integer = 0 To parts.Length - 1
            If Not Byte.TryParse(parts(i), report(i)) Then Return Nothing
        Next
        Return report
    End Function

End Class

''' <summary>
''' One input report.
''' </summary>
Public Class DataRecievedEventArgs
    Inherits EventArgs

    Public ReadOnly data As Byte()

    Public Sub New(ByVal data As Byte())
        Me.data = data
    End Sub

End Class
