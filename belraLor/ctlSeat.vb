''' <summary>
''' A seat control that pairs one on-screen seat with a cPad, which init creates, configures and
''' registers with the shared cInterface. init must run once the control sits inside a ctlTeam,
''' because the parent is cast to ctlTeam and read later for circuit and phase checks. The pad's
''' light-order, flash and occupancy-warning events are moved onto the UI thread, then recolour the
''' panel, show a status label or set occupiedWarning, and lightChanged reports light changes to
''' listeners. The check box marks the seat as occupied when checked, and updateDisplay moves both
''' the pad and the display between the occupied and empty states. Clicking the hand icon flips the
''' pad between the team's circuit type and the other one, called a finger jumper.
''' </summary>
Public Class ctlSeat

    Private WithEvents _pad As cPad
    Dim _team As ctlTeam
    Dim _padInterface As cInterface
    ''' <summary>
    ''' Copy of the pad's occupied/empty warning, set by the warning handler and cleared when the
    ''' seat is marked occupied.
    ''' </summary>
    Public occupiedWarning As Boolean = False

    Public Event lightChanged(ByVal quizzer As ctlSeat)

    Public Sub New()

        ' This call is required by the designer.
        Try
            InitializeComponent()
        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try

    End Sub


    Public Sub init(ByVal padInterface As cInterface, ByVal stringNumber As Integer, ByVal padNumber As cPad.ePadFlags, ByVal text As String, ByVal isClosedCircuit As Boolean)
        Try

            ' Relies on an implicit cast, so a parent other than a ctlTeam throws here; the error
            ' is logged and _pad stays Nothing, which makes later pad calls fail.
            _team = Me.Parent
            _padInterface = padInterface

            _pad = New cPad
            _pad.stringNumber = stringNumber
            _pad.number = padNumber
            _pad.text = text
            _pad.isClosedCircuit = isClosedCircuit
            ' The pad is registered before any display state is set, so the interface knows it
            ' even if a later step throws.
            _padInterface.addPad(_pad)

            lblText.Text = text
            ' The status label stays hidden until the pad reports a flash.
            lblLight.Visible = False

            'pad starts off not occupied
            chkQuizzerEmpty.Checked = True

            'Tooltips
            Dim toolTip1 As New ToolTip()
            toolTip1.SetToolTip(imgFingureJumper, "Click to toggle finger jumper")
            toolTip1 = New ToolTip()
            toolTip1.SetToolTip(lblText, "Double-click to change label")
            toolTip1 = New ToolTip()
            toolTip1.SetToolTip(chkQuizzerEmpty, "Click to toggle seat on/off")

        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

    Public Sub setIsClosedCircuit(ByVal isClosedCircuit As Boolean)
        Try

            _pad.isClosedCircuit = isClosedCircuit

        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub
    Public Sub setPadNumber(ByVal number As cPad.ePadFlags)
        Try

            _pad.number = number

        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

    Public ReadOnly Property text() As String
        Get
            Return lblText.Text
        End Get
    End Property
    Public ReadOnly Property isStanding() As Boolean
        Get
            ' Any positive light order counts as standing; 0 means the pad is not lit.
            Return _pad.lightOrder > 0
        End Get
    End Property
    Public ReadOnly Property isJumpWinner() As Boolean
        Get
            Return _pad.lightOrder = 1
        End Get
    End Property

    ''' <summary>
    ''' Checks whether the seat is a finger jumper, by comparing
    ''' seat's closed circuit setting to team's closed circut settings.
    ''' </summary>
    Public ReadOnly Property isFingerJumper() As Boolean
        Get
            ' For example, a team set to closed circuit with this pad set to open gives True.
            Return _pad.isClosedCircuit <> _team.isClosedCircuit
        End Get
    End Property

    Public Sub resetFingerJumper()
        Try
            ' Passing Nothing as the sender makes the click handler toggle back silently, with no
            ' message box.
            If isFingerJumper Then imgFingureJumper_Click(Nothing, Nothing)
        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

    Private Sub _pad_LightOrderChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _pad.lightOrderChanged
        Try
            ' Pad events can arrive off the UI thread; Invoke reruns this handler on it, so that
            ' the listeners of lightChanged run there too.
            If InvokeRequired Then
                ' Invoke blocks until the handler has run on the UI thread, so lightChanged is
                ' raised once, from there.
                Invoke(New EventHandler(AddressOf _pad_LightOrderChanged), sender, e)
                Exit Sub
            End If

            updateLight()

            RaiseEvent lightChanged(Me)

        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Order 0 uses the default control colour, 1 and 2 use their own settings, and any other value
    ''' uses the Nth colour; an empty seat keeps the empty-chair colour.
    ''' </summary>
    Public Sub updateLight()
        Try
            If InvokeRequired Then
                Invoke(New modMain.EmptyDelegate(AddressOf updateLight))
            Else
                If _pad Is Nothing Then
                    Throw New Exception("ctlSeat::updateLight() _pad is nothing")
                Else
                    If chkQuizzerEmpty.Checked Then
                        If _pad.lightOrder = 0 Then
                            pnlBackground.BackColor = Color.FromName("control")
                        ElseIf _pad.lightOrder = 1 Then
                            pnlBackground.BackColor = My.Settings.quizzerUpColor1st
                        ElseIf _pad.lightOrder = 2 Then
                            pnlBackground.BackColor = My.Settings.quizzerUpColor2nd
                        Else
                            pnlBackground.BackColor = My.Settings.quizzerUpColorNth
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

    ''' <summary>
    ''' cPad raises flashChanged when its flash changes; the light shows Foul, Error or Flash.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub _pad_flashChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _pad.flashChanged
        Try
            If InvokeRequired Then
                Invoke(New EventHandler(AddressOf _pad_flashChanged), sender, e)
                Exit Sub
            End If
            ' The label text depends on the team's phase: "Foul" before reference, "Error" just
            ' after it, and "Flash" at any other time.
            If _pad.flash Then
                If _team.isInPreReference Then
                    lblLight.Text = "Foul"
                    lblLight.BackColor = Color.Yellow
                    lblLight.Visible = True
                ElseIf _team.isFreshOutOfPreReference Then
                    lblLight.Text = "Error"
                    lblLight.BackColor = Color.Red
                    lblLight.Visible = True
                Else
                    lblLight.Text = "Flash"
                    lblLight.BackColor = Color.Orange
                    lblLight.Visible = True
                End If
            Else
                lblLight.Visible = False
            End If
        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

    Private Sub _pad_occupiedEmptyWarningChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _pad.occupiedEmptyWarningChanged
        Try
            If InvokeRequired Then
                Invoke(New EventHandler(AddressOf _pad_occupiedEmptyWarningChanged), sender, e)
                Exit Sub
            End If
            If _pad.occupiedEmptyWarning Then
                lblWarning.Visible = True
            Else
                lblWarning.Visible = False
            End If
            ' The field is updated after the label, so it matches what the label shows.
            occupiedWarning = _pad.occupiedEmptyWarning
        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

    Private Sub chkQuizzerEmpty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkQuizzerEmpty.CheckedChanged
        Try

            If chkQuizzerEmpty.Checked Then
                ' Marking the seat occupied drops a pending warning, and updateDisplay also hides
                ' the warning label.
                occupiedWarning = False
            End If
            lblText.Focus()
            updateDisplay()

        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

    Public Sub updateDisplay()
        Try
            If chkQuizzerEmpty.Checked Then
                chkQuizzerEmpty.Text = My.Settings.seatButtonLabelOccupied
                ' Restores the pad's saved text in place of the "-" shown while the seat was
                ' empty.
                lblText.Text = _pad.text
                updateLight()
                _pad.isOccupied = True
                lblWarning.Visible = False
            Else
                ' The icon toggle only acts while _pad.isOccupied is true, so it runs here before
                ' the pad is marked empty.
                resetFingerJumper()
                chkQuizzerEmpty.Text = My.Settings.seatButtonLabelUnoccupied
                lblText.Text = "-"
                pnlBackground.BackColor = My.Settings.emptyChairColor
                _pad.isEmpty = True
                lblLight.Visible = False
            End If
        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

    Private Sub lblText_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblText.DoubleClick
        Try
            ' The label can be renamed only on occupied seats; empty seats show "-".
            If chkQuizzerEmpty.Checked Then
                txtText.Text = lblText.Text
                txtText.Visible = True
                txtText.Focus()
            End If
        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

    Private Sub txtText_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.GotFocus
        Try
            txtText.SelectAll()
        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

    Private Sub txtText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtText.LostFocus
        Try
            ' Leaving the box commits its text to both the pad and the label; after Escape the box
            ' already holds the label's text, so nothing changes.
            _pad.text = txtText.Text
            lblText.Text = txtText.Text
            txtText.Visible = False
        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

    Private Sub txtText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtText.KeyPress
        Try
            ' Enter commits the same way as losing focus; Handled stops the key from reaching the
            ' box.
            If e.KeyChar = Convert.ToChar(Keys.Enter) Then
                _pad.text = txtText.Text
                lblText.Text = txtText.Text
                txtText.Visible = False
                e.Handled = True
            ElseIf e.KeyChar = Convert.ToChar(Keys.Escape) Then
                ' Hiding the box raises LostFocus, which then keeps the label as it was.
                txtText.Text = lblText.Text
                txtText.Visible = False
                e.Handled = True
            End If
        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Public, so resetFingerJumper can call it directly; a Nothing sender marks that call and
    ''' suppresses the message box.
    ''' </summary>
    Public Sub imgFingureJumper_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles imgFingureJumper.Click
        Try

            If _pad.isOccupied Then

                ' The flag flips first and the interface is then reset; if the reset throws, the
                ' method returns without logging and without changing the icon.
                _pad.isClosedCircuit = Not _pad.isClosedCircuit

                Try
                    _padInterface.reset()
                Catch ex As Exception
                    Return
                End Try

                ' Uses the same test as isFingerJumper; the Tag stores which hand image is shown.
                If _pad.isClosedCircuit <> _team.isClosedCircuit Then
                    imgFingureJumper.Image = My.Resources.hand2
                    imgFingureJumper.Tag = "hand2"
                    If sender IsNot Nothing Then
                        MsgBox("Is now a FINGER JUMPER", MsgBoxStyle.OkOnly, _team.Name + ", seat " + _pad.text)
                    End If
                Else
                    imgFingureJumper.Image = My.Resources.hand
                    imgFingureJumper.Tag = "hand"
                    If sender IsNot Nothing Then
                        MsgBox("Is now a NORMAL JUMPER", MsgBoxStyle.OkOnly, _team.Name + ", seat " + _pad.text)
                    End If
                End If

            End If

        Catch ex As Exception
            My.Application.logEvent(ex)
        End Try
    End Sub

End Class
