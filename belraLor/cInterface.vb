' Drives pad lights from USB HID input reports. A caller passes each report to receiveData, which
' keeps it and tests each registered pad's bit in that pad's string byte to decide whether the pad
' is being stood on. setLightStatus keeps an ordered list of standing, occupied pads and numbers
' their lightOrder from 1. A timer-driven flash marks the first pad if it is left within a second
' of the list starting. When a pad's empty/occupied state changes, the last report is replayed so
' the lights follow at once.
Option Explicit On
Option Strict On

Imports UsbLibrary

Public Class cInterface

    Public Event deviceNotFound(ByVal sender As Object, ByVal e As EventArgs)
    Public Event dataReceived(ByVal sender As Object, ByVal e As EventArgs)

    Private ReadOnly _pads As List(Of cPad)
    Private ReadOnly _standingPads As List(Of cPad)
    ''' <summary>
    ''' Guards _standingPads, _flash and _flashTime so the list and the flash state change together.
    ''' </summary>
    Private ReadOnly _lockToken As Object
    Private ReadOnly _usbPort As UsbHidPort
    ''' <summary>
    ''' Kept so occupiedChanged can rerun updateLights without a new report; it is Nothing until the
    ''' first report arrives, and updateLights then does nothing.
    ''' </summary>
    Private _lastInterfaceData As DataRecievedEventArgs
    Private _flash As Boolean
    Private _flashTime As DateTime
    ''' <summary>
    ''' A 1 second window for the first-standing flash.
    ''' </summary>
    Private _flashDelay As Long = TimeSpan.TicksPerSecond
    Private WithEvents _flashTimer As New Timer

    Public Sub New(ByVal usbPort As UsbHidPort)
        _pads = New List(Of cPad)
        _standingPads = New List(Of cPad)
        _lockToken = New Object

        ' 3000 ms is how long a pad stays flashing before _flashTimerTick clears it.
        _flashTimer.Interval = 3000

        _usbPort = usbPort
        _usbPort.VendorId = 1240
        _usbPort.ProductId = 0
    End Sub

    Public Sub reset()

        ' With no device attached nothing is sent and deviceNotFound is raised instead.
        If _usbPort.SpecifiedDevice Is Nothing Then

            onDeviceNotFound(EventArgs.Empty)

        Else
            ' data has OutputReportLength elements; the loop stops one short of the last, which
            ' keeps its default of zero.
            Dim size As Integer = _usbPort.SpecifiedDevice.OutputReportLength - 1
            Dim data(size) As Byte
            For i As Integer = 0 To size - 1
                If i = 1 Then
                    data(i) = 9
                ElseIf i = 2 Then
                    data(i) = 1
                Else
                    data(i) = 0
                End If
            Next
            _usbPort.SpecifiedDevice.SendData(data)
        End If
    End Sub


    ''' <summary>
    ''' Only a tick with a tagged pad stops the timer and clears both the shared flag and the pad's
    ''' flash.
    ''' </summary>
    Private Sub _flashTimerTick(ByVal sender As Object, ByVal e As EventArgs) Handles _flashTimer.Tick
        Dim tag As cPad = CType(_flashTimer.Tag, cPad)
        If tag Is Nothing Then Exit Sub
        _flashTimer.Stop()

        _flash = False
        tag.flash = False
    End Sub

    Public Sub addPad(ByVal pad As cPad)
        AddHandler pad.emptyOccupiedChanged, AddressOf occupiedChanged
        _pads.Add(pad)
    End Sub

    Public Sub receiveData(ByVal data As DataRecievedEventArgs)
        _lastInterfaceData = data
        updateLights(data)
    End Sub

    Private Sub occupiedChanged(ByVal sender As Object, ByVal e As EventArgs)
        updateLights(_lastInterfaceData)
    End Sub

    Private Sub updateLights(ByVal args As DataRecievedEventArgs)
        If args Is Nothing Then Exit Sub
        For Each pad As cPad In _pads
            Dim isStanding As Boolean = False
            If pad.isClosedCircuit = True Then
                ' Example: stringNumber two reads data(3) and number three masks bit 4; with
                ' data(3) = 6, 6 And 4 = 4, so the bit is set. Closed-circuit pads count as stood
                ' on when their bit is clear, other pads when it is set.
                isStanding = Not (pad.number = (args.data(CInt(pad.stringNumber) + 1) And pad.number))
            Else
                isStanding = (pad.number = (args.data(CInt(pad.stringNumber) + 1) And pad.number))
            End If
            setLightStatus(pad, isStanding)
        Next
        onAfterDataReceived(EventArgs.Empty)
    End Sub

    Private Sub setLightStatus(ByVal pad As cPad, ByVal standing As Boolean)
        SyncLock _lockToken
            If pad.isEmpty Then pad.occupiedEmptyWarning = Not standing
            If standing AndAlso pad.isOccupied Then
                'is standing on the pad, add to the list
                If _standingPads.Contains(pad) Then Exit Sub 'already on the list
                ' Only the first pad to join an empty list opens the one second flash window.
                If _standingPads.Count = 0 Then _flashTime = DateTime.Now.AddTicks(_flashDelay)
                _standingPads.Add(pad)
                ' lightOrder is the pad's 1-based position in the list.
                pad.lightOrder = _standingPads.Count
            ElseIf _standingPads.Contains(pad) Then
                'has just stopped standing on the pad, remove from the list
                If Not _flash AndAlso _flashTime.Ticks > DateTime.Now.Ticks AndAlso _standingPads.IndexOf(pad) = 0 Then
                    _flashTimer.Stop()
                    _flash = True
                    _flashTimer.Tag = pad
                    _flashTimer.Start()
                    pad.flash = True
                End If

                pad.lightOrder = 0
                _standingPads.Remove(pad)
                ' Renumbering keeps orders contiguous: with A, B, C at 1, 2, 3, removing B gives A
                ' 1 and C 2.
                For i As Integer = 0 To _standingPads.Count - 1
                    _standingPads(i).lightOrder = i + 1
                Next
            End If
        End SyncLock
    End Sub

    Protected Sub onDeviceNotFound(ByVal e As EventArgs)
        RaiseEvent deviceNotFound(Me, e)
    End Sub

    Protected Sub onAfterDataReceived(ByVal e As EventArgs)
        RaiseEvent dataReceived(Me, e)
    End Sub


End Class
