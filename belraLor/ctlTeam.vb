Public Class ctlTeam
    ' Team consists of a panel containing the team name (and light) next to a series of panels containing the quizzers (and lights)
    Public Event LightChanged(ByVal team As ctlTeam, ByVal quizzer As ctlSeat)
    Public Event TeamNameSelected(ByVal team As ctlTeam, ByVal name As String)
    ''' <summary>
    ''' _isClosedCircuit is stored before the seats are initialised, so each seat gets the same
    ''' value as the team.
    ''' </summary>
    Public Sub init(ByVal usbHandler As cInterface, ByVal stringNumber As cPad.eStringNumber, ByVal isClosedCircuit As Boolean, ByVal stringIsFromLeft As Boolean)
        _isClosedCircuit = isClosedCircuit
        ' The pad order is mirrored: seat n gets pad 6-n when the string comes from the right, and
        ' seat 3 always gets pad three. setIsStringIsFromLeft must keep the same mapping.
        If stringIsFromLeft Then
            ' If this string is connected to the Left set of jacks then quizzer 1 answers from the Left set, quizzer 5 answers from the Right Set
            seat1.init(usbHandler, stringNumber, cPad.ePadFlags.one, "1", _isClosedCircuit)
            seat2.init(usbHandler, stringNumber, cPad.ePadFlags.two, "2", _isClosedCircuit)
            seat3.init(usbHandler, stringNumber, cPad.ePadFlags.three, "3", _isClosedCircuit)
            seat4.init(usbHandler, stringNumber, cPad.ePadFlags.four, "4", _isClosedCircuit)
            seat5.init(usbHandler, stringNumber, cPad.ePadFlags.five, "5", _isClosedCircuit)
        Else
            ' If this string is connected to the Right  set of jacks then quizzer 1 answers from the Right set, quizzer 5 answers from the Left Set
            seat1.init(usbHandler, stringNumber, cPad.ePadFlags.five, "1", _isClosedCircuit)
            seat2.init(usbHandler, stringNumber, cPad.ePadFlags.four, "2", _isClosedCircuit)
            seat3.init(usbHandler, stringNumber, cPad.ePadFlags.three, "3", _isClosedCircuit)
            seat4.init(usbHandler, stringNumber, cPad.ePadFlags.two, "4", _isClosedCircuit)
            seat5.init(usbHandler, stringNumber, cPad.ePadFlags.one, "5", _isClosedCircuit)
        End If
    End Sub
    Private Sub seat_lightChanged(ByVal sender As ctlSeat) Handles seat1.lightChanged, seat2.lightChanged, seat3.lightChanged, seat4.lightChanged, seat5.lightChanged
        ' The team is passed along so a listener knows which team's seat changed.
        RaiseEvent LightChanged(Me, sender)
    End Sub
    Private _isClosedCircuit As Boolean
    ReadOnly Property isClosedCircuit As Boolean
        Get
            Return _isClosedCircuit
        End Get
    End Property
    Public Sub setIsClosedCircuit(ByVal isClosedCurcuit As Boolean)
        _isClosedCircuit = isClosedCurcuit
        seat1.setIsClosedCircuit(_isClosedCircuit)
        seat2.setIsClosedCircuit(_isClosedCircuit)
        seat3.setIsClosedCircuit(_isClosedCircuit)
        seat4.setIsClosedCircuit(_isClosedCircuit)
        seat5.setIsClosedCircuit(_isClosedCircuit)
    End Sub
    Public Sub setIsStringIsFromLeft(ByVal isStringFromLeft As Boolean)
        If isStringFromLeft Then
            ' If this string is connected to the Left set of jacks then quizzer 1 answers from the Left set, quizzer 5 answers from the Right Set
            seat1.setPadNumber(cPad.ePadFlags.one)
            seat2.setPadNumber(cPad.ePadFlags.two)
            seat3.setPadNumber(cPad.ePadFlags.three)
            seat4.setPadNumber(cPad.ePadFlags.four)
            seat5.setPadNumber(cPad.ePadFlags.five)
        Else
            ' If this string is connected to the Right  set of jacks then quizzer 1 answers from the Right set, quizzer 5 answers from the Left Set
            seat1.setPadNumber(cPad.ePadFlags.five)
            seat2.setPadNumber(cPad.ePadFlags.four)
            seat3.setPadNumber(cPad.ePadFlags.three)
            seat4.setPadNumber(cPad.ePadFlags.two)
            seat5.setPadNumber(cPad.ePadFlags.one)
        End If
    End Sub
    Public Sub setTeamInfo(ByVal teamName As String, ByVal teamList As SortedList)
        cboTeamName.Items.Clear()
        ' Only the keys are shown, in the SortedList's sorted order.
        For Each team As String In teamList.Keys
            cboTeamName.Items.Add(team)
        Next
        ' Text is set after the items are filled so it can match a listed entry. A match may
        ' change the selection and raise TeamNameSelected.
        cboTeamName.Text = teamName
    End Sub
    Public Sub InPreReferenceBegin()
        _isInPreReference = True
        ' Nothing resets the end time to DateTime.MinValue.
        _preReferenceEnded = Nothing
    End Sub
    Public Sub InPreReferenceEnd()
        _isInPreReference = False
        _preReferenceEnded = Now
    End Sub
    Private _isInPreReference As Boolean = False
    ReadOnly Property isInPreReference As Boolean
        Get
            Return _isInPreReference
        End Get
    End Property
    Private _preReferenceEnded As DateTime = Nothing
    ReadOnly Property isFreshOutOfPreReference As Boolean
        Get
            If _isInPreReference Then
                Return False
            Else
                ' For example, ending 3.2 s ago gives 32,000,000 ticks, which is 3.2 s, so this
                ' returns True. If a pre-reference never ended, the time since MinValue is huge and
                ' this returns False.
                Return (Now - _preReferenceEnded).Ticks / TimeSpan.TicksPerSecond < 5
            End If
        End Get
    End Property
    Public Property text As String
        Get
            Return cboTeamName.Text
        End Get
        Set(value As String)
            cboTeamName.Text = value
        End Set
    End Property
    ReadOnly Property hasStandingQuizzer As Boolean
        Get
            ' Or evaluates all five seats, and the result is True if any seat is standing.
            Return seat1.isStanding Or seat2.isStanding Or seat3.isStanding Or seat4.isStanding Or seat5.isStanding
        End Get
    End Property
    Private Sub cboTeamName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTeamName.SelectedIndexChanged
        RaiseEvent TeamNameSelected(Me, cboTeamName.Text)
    End Sub
    Private Sub cboTeamName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboTeamName.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            ' Enter commits the name the same way leaving the box does. e is not used there, so
            ' passing Nothing is allowed.
            cboTeamName_LostFocus(sender, Nothing)
        End If
    End Sub
    Private Sub cboTeamName_LostFocus(sender As Object, e As EventArgs) Handles cboTeamName.LostFocus
        Dim name As String = cboTeamName.Text
        Select Case name
            ' An empty name and the default placeholder names are never saved as teams.
            Case "", "Team 1", "Team 2", "Team 3"
                ' Ignore these
            Case Else
                For Each team As cDbTeam In cDb.allTeamsByName.Values
                    If team.name = name Then Exit Sub   ' can/could be caled with our current value
                Next
                ' A name already in the list exits above without raising an event. Only a new name
                ' is inserted and announced.
                cDbTeam.insert(name)
                RaiseEvent TeamNameSelected(Me, cboTeamName.Text)
        End Select
    End Sub
    Public Sub updateDisplay()
        seat1.updateDisplay()
        seat2.updateDisplay()
        seat3.updateDisplay()
        seat4.updateDisplay()
        seat5.updateDisplay()
    End Sub
End Class
