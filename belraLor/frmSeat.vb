''' <summary>
''' A settings dialog over the parent quiz form that stores, for each of three seat strings, whether
''' the string feeds from the left or the right and which of two pad types it uses, saving every
''' change to My.Settings at once. Checkbox pairs and drop-downs are filled from the settings by
''' updateSeatWidgets, and their click and selection handlers write the settings back. A
''' timer-driven wizard starts from the defaults written by btnReset_Click. It reads the five seats
''' of each team control on the parent and overwrites a setting when the readings contradict the
''' default. The wizard's progress is held in _currentState, and which strings are already found is
''' held in the text of lblWizard itself. The dialog also lists team names from cDb and can delete
''' one or clear them all.
''' </summary>
Public Class frmSeat
    ''' <summary>
    ''' The owning form; every seat reading, team control and reInit call in this dialog goes
    ''' through it.
    ''' </summary>
    Private _parent As frmQuizMaster
    ''' <summary>
    ''' Wizard step that the timer's Tick handler branches on; only setWizardState assigns it.
    ''' </summary>
    Private _currentState As wizardState

    Public Sub New(ByVal frmQuizMaster As frmQuizMaster)
        InitializeComponent()
        MaximizeBox = False
        MinimizeBox = False

        _parent = frmQuizMaster

        ' Assign tooltip to buttons 
        Dim toolTip1 As New ToolTip(components)
        toolTip1.SetToolTip(chkStringFromRight1, "String feeds from right side")
        toolTip1.SetToolTip(chkStringFromRight2, "String feeds from right side")
        toolTip1.SetToolTip(chkStringFromRight3, "String feeds from right side")

        toolTip1 = New ToolTip(components)
        toolTip1.SetToolTip(chkStringFromLeft1, "String feeds from left side")
        toolTip1.SetToolTip(chkStringFromLeft2, "String feeds from left side")
        toolTip1.SetToolTip(chkStringFromLeft3, "String feeds from left side")
    End Sub

    Private Enum wizardState
        intro = 10
        allQuizzersUp = 20
        quizzer1 = 30
        done = 40
    End Enum

    ''' <summary>
    ''' The widgets must show the stored settings before the wizard text is set; the wizard then
    ''' waits in intro until Start is clicked.
    ''' </summary>
    Private Sub frmSeat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        updateSeatWidgets()
        populateTeamList()
        setWizardState(wizardState.intro)
    End Sub

    ''' <summary>
    ''' Stops the wizard timer so no tick runs against the parent after the dialog closes.
    ''' </summary>
    Private Sub frmSeat_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        tmrWizard.Stop()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch, in the order of cDb.allTeamsByName's values, so repeated
    ''' calls never duplicate entries.
    ''' </summary>
    Private Sub populateTeamList()
        lstTeamNames.Items.Clear()
        For Each team As cDbTeam In cDb.allTeamsByName.Values
            lstTeamNames.Items.Add(team.name)
        Next
    End Sub

    ''' <summary>
    ''' Assigning Checked here does not raise the Click handlers, so no direction setting is
    ''' written. If a SelectedIndex assignment below changes the index, the matching
    ''' SelectedIndexChanged handler runs and saves that pad-type setting again.
    ''' </summary>
    Private Sub updateSeatWidgets()
        chkStringFromLeft1.Checked = My.Settings.stringIsFromLeft1
        chkStringFromRight1.Checked = Not chkStringFromLeft1.Checked

        chkStringFromLeft2.Checked = My.Settings.stringIsFromLeft2
        chkStringFromRight2.Checked = Not chkStringFromLeft2.Checked

        chkStringFromLeft3.Checked = My.Settings.stringIsFromLeft3
        chkStringFromRight3.Checked = Not chkStringFromLeft3.Checked

        ' Index 0 stands for a closed-circuit string and index 1 for any other; the
        ' SelectedIndexChanged handlers use the same mapping in reverse.
        If My.Settings.stringIsClosedCircuit1 Then
            ddlStringType1.SelectedIndex = 0
        Else
            ddlStringType1.SelectedIndex = 1
        End If

        If My.Settings.stringIsClosedCircuit2 Then
            ddlStringType2.SelectedIndex = 0
        Else
            ddlStringType2.SelectedIndex = 1
        End If

        If My.Settings.stringIsClosedCircuit3 Then
            ddlStringType3.SelectedIndex = 0
        Else
            ddlStringType3.SelectedIndex = 1
        End If
    End Sub

    ''' <summary>
    ''' Empties the team store, then blanks the three team names on the parent before asking it to
    ''' refresh its team info.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        cDbTeam.clear()
        populateTeamList()
        _parent.team1.cboTeamName.Text = ""
        _parent.team2.cboTeamName.Text = ""
        _parent.team3.cboTeamName.Text = ""
        _parent.setTeamInfo()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Close()
    End Sub

    ''' <summary>
    ''' Restores the baseline the wizard depends on: string 1 from the right, strings 2 and 3 from
    ''' the left, all three closed circuit. It also stops any running detection and resets the
    ''' finger jumper on all fifteen seats.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        tmrWizard.Stop()
        setWizardState(wizardState.intro)

        ' The settings are saved before updateSeatWidgets runs, so the widgets reflect these
        ' defaults.
        My.Settings.stringIsFromLeft1 = False
        My.Settings.stringIsFromLeft2 = True
        My.Settings.stringIsFromLeft3 = True
        My.Settings.stringIsClosedCircuit1 = True
        My.Settings.stringIsClosedCircuit2 = True
        My.Settings.stringIsClosedCircuit3 = True
        My.Settings.Save()

        _parent.team1.seat1.resetFingerJumper()
        _parent.team1.seat2.resetFingerJumper()
        _parent.team1.seat3.resetFingerJumper()
        _parent.team1.seat4.resetFingerJumper()
        _parent.team1.seat5.resetFingerJumper()

        _parent.team2.seat1.resetFingerJumper()
        _parent.team2.seat2.resetFingerJumper()
        _parent.team2.seat3.resetFingerJumper()
        _parent.team2.seat4.resetFingerJumper()
        _parent.team2.seat5.resetFingerJumper()

        _parent.team3.seat1.resetFingerJumper()
        _parent.team3.seat2.resetFingerJumper()
        _parent.team3.seat3.resetFingerJumper()
        _parent.team3.seat4.resetFingerJumper()
        _parent.team3.seat5.resetFingerJumper()

        ' The widgets are refreshed before the parent reinitialises, so both see the same saved
        ' values.
        updateSeatWidgets()
        _parent.reInit()
    End Sub

    ''' <summary>
    ''' Whatever the checkbox's own toggle did, the click forces this side on and its partner off,
    ''' so each pair behaves like a radio pair and always has exactly one box checked. The same
    ''' holds for the five handlers below.
    ''' </summary>
    Private Sub chkStringFromRight1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStringFromRight1.Click
        chkStringFromRight1.Checked = True
        chkStringFromLeft1.Checked = False
        My.Settings.stringIsFromLeft1 = False
        My.Settings.Save()
    End Sub

    Private Sub chkStringFromLeft1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStringFromLeft1.Click
        chkStringFromRight1.Checked = False
        chkStringFromLeft1.Checked = True
        My.Settings.stringIsFromLeft1 = True
        My.Settings.Save()
    End Sub

    Private Sub chkStringFromRight2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStringFromRight2.Click
        chkStringFromRight2.Checked = True
        chkStringFromLeft2.Checked = False
        My.Settings.stringIsFromLeft2 = False
        My.Settings.Save()
    End Sub

    Private Sub chkStringFromLeft2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStringFromLeft2.Click
        chkStringFromRight2.Checked = False
        chkStringFromLeft2.Checked = True
        My.Settings.stringIsFromLeft2 = True
        My.Settings.Save()
    End Sub

    Private Sub chkStringFromRight3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStringFromRight3.Click
        chkStringFromRight3.Checked = True
        chkStringFromLeft3.Checked = False
        My.Settings.stringIsFromLeft3 = False
        My.Settings.Save()
    End Sub

    Private Sub chkStringFromLEft3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStringFromLeft3.Click
        chkStringFromRight3.Checked = False
        chkStringFromLeft3.Checked = True
        My.Settings.stringIsFromLeft3 = True
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' True only for index 0; for example, choosing index 1 stores False.
    ''' </summary>
    Private Sub ddlStringType1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlStringType1.SelectedIndexChanged
        My.Settings.stringIsClosedCircuit1 = (ddlStringType1.SelectedIndex = 0)
        My.Settings.Save()
    End Sub

    Private Sub ddlStringType2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlStringType2.SelectedIndexChanged
        My.Settings.stringIsClosedCircuit2 = (ddlStringType2.SelectedIndex = 0)
        My.Settings.Save()
    End Sub

    Private Sub ddlStringType3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlStringType3.SelectedIndexChanged
        My.Settings.stringIsClosedCircuit3 = (ddlStringType3.SelectedIndex = 0)
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' The state is stored before the label text changes, so lblWizard_TextChanged already sees the
    ''' new state. Entering allQuizzersUp or quizzer1 therefore pauses 250 ms, while entering done
    ''' does not.
    ''' </summary>
    Private Sub setWizardState(ByVal state As wizardState)
        _currentState = state

        ' Every new message replaces the label text, which clears the ONE/TWO/THREE markers left
        ' by the previous detection step.
        Select Case _currentState
            Case wizardState.intro
                lblWizard.Text = "Having trouble getting seat strings setup correctly?" & vbCrLf & vbCrLf & "Have all the quizzers get off the pads, then Click the [Start] button below for some help."
            Case wizardState.allQuizzersUp
                lblWizard.Text = "Checking pad strings."
            Case wizardState.quizzer1
                lblWizard.Text = "Trigger seat pad 1 (the left most seat pad) of each string."
            Case wizardState.done
                lblWizard.Text = "All strings have been detected and should now be properly configured!" & vbCrLf & vbCrLf & "Click the [Ok] button and confirm proper functionality."
                ' The done state ends detection; the Tick handler has no case for done or intro.
                tmrWizard.Stop()

        End Select
    End Sub

    ''' <summary>
    ''' Starts detection from the reset defaults, so the wizard only ever has to flip a setting away
    ''' from its default.
    ''' </summary>
    Private Sub btnWizardStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWizardStart.Click
        ' Calling the reset handler directly also stops the timer and drops back to intro before
        ' the timer is restarted.
        btnReset_Click(btnReset, Nothing)
        Threading.Thread.Sleep(250)
        tmrWizard.Start()
        ' Lets pending messages run while the state is still intro; a tick handled here matches no
        ' case and does nothing.
        Application.DoEvents()
        Threading.Thread.Sleep(250)
        setWizardState(wizardState.allQuizzersUp)
    End Sub

    ''' <summary>
    ''' Every seat of the team reports standing. And does not short-circuit, so all five seats are
    ''' read.
    ''' </summary>
    Private Function stringIsAllOn(ByVal team As ctlTeam) As Boolean
        Return (team.seat1.isStanding And _
                team.seat2.isStanding And _
                team.seat3.isStanding And _
                team.seat4.isStanding And _
                team.seat5.isStanding)
    End Function

    ''' <summary>
    ''' The opposite reading: no seat of the team reports standing.
    ''' </summary>
    Private Function stringIsAllOff(ByVal team As ctlTeam) As Boolean
        Return (team.seat1.isStanding = False And _
                team.seat2.isStanding = False And _
                team.seat3.isStanding = False And _
                team.seat4.isStanding = False And _
                team.seat5.isStanding = False)
    End Function

    ''' <summary>
    ''' Only seat 1 reads not standing while seats 2 to 5 read standing.
    ''' </summary>
    Private Function stringSeatOneDown(ByVal team As ctlTeam) As Boolean
        Return team.seat1.isStanding = False And _
                team.seat2.isStanding And _
                team.seat3.isStanding And _
                team.seat4.isStanding And _
                team.seat5.isStanding
    End Function

    ''' <summary>
    ''' Only seat 5 reads not standing while seats 2 to 4 and seat 1 read standing.
    ''' </summary>
    Private Function stringSeatFiveDown(ByVal team As ctlTeam) As Boolean
        Return team.seat1.isStanding And _
                team.seat2.isStanding And _
                team.seat3.isStanding And _
                team.seat4.isStanding And _
                team.seat5.isStanding = False
    End Function

    ''' <summary>
    ''' Each tick settles at most one newly found string, because every detection ends with Exit
    ''' Select. That skips the later strings and the completion check. For example, with all three
    ''' strings readable, ticks 1 to 3 append the ONE, TWO and THREE lines, and tick 4 finds all
    ''' three markers and advances the state.
    ''' </summary>
    Private Sub tmrWizard_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrWizard.Tick
        ' The state drops to intro while the timer keeps running, and intro has no case below, so
        ' detection stays halted until Start is clicked again.
        If _parent.interfaceDeviceNotFound Then setWizardState(wizardState.intro) : Exit Sub
        Select Case _currentState
            Case wizardState.allQuizzersUp
                Dim string1Detected As Boolean = False
                Dim string2Detected As Boolean = False
                Dim string3Detected As Boolean = False

                Dim string1On As Boolean
                Dim string1Off As Boolean
                Dim string2On As Boolean
                Dim string2Off As Boolean
                Dim string3On As Boolean
                Dim string3Off As Boolean

                ' The label text is the only record that string 1 was already found. Contains is
                ' case-sensitive, so only the uppercase marker lines match, not the mixed-case
                ' prompt text.
                If lblWizard.Text.Contains("ONE") Then
                    string1Detected = True
                Else
                    string1On = stringIsAllOn(_parent.team1)
                    string1Off = stringIsAllOff(_parent.team1)
                    If string1On Then
                        lblWizard.Text &= vbCrLf & "String ONE has ACME pads"
                        ' A string whose seats give mixed readings is neither on nor off, so
                        ' control falls through to check the next string in the same tick.
                        Exit Select
                    ElseIf string1Off Then
                        ' All seats reading not standing with the closed-circuit default in place
                        ' means the string is the other type, so the setting is flipped.
                        ' updateSeatWidgets then moves the drop-down to index 1, whose handler
                        ' saves it, before the parent is reinitialised.
                        My.Settings.stringIsClosedCircuit1 = False
                        updateSeatWidgets()
                        _parent.reInit()
                        lblWizard.Text &= vbCrLf & "String ONE has QUIZ TIME pads"
                        Exit Select
                    End If
                End If

                If lblWizard.Text.Contains("TWO") Then
                    string2Detected = True
                Else
                    string2On = stringIsAllOn(_parent.team2)
                    string2Off = stringIsAllOff(_parent.team2)
                    If string2On Then
                        lblWizard.Text &= vbCrLf & "String TWO has ACME pads"
                        Exit Select
                    ElseIf string2Off Then
                        My.Settings.stringIsClosedCircuit2 = False
                        updateSeatWidgets()
                        _parent.reInit()
                        lblWizard.Text &= vbCrLf & "String TWO has QUIZ TIME pads"
                        Exit Select
                    End If
                End If

                If lblWizard.Text.Contains("THREE") Then
                    string3Detected = True
                Else
                    string3On = stringIsAllOn(_parent.team3)
                    string3Off = stringIsAllOff(_parent.team3)
                    If string3On Then
                        lblWizard.Text &= vbCrLf & "String THREE has ACME pads"
                        Exit Select
                    ElseIf string3Off Then
                        My.Settings.stringIsClosedCircuit3 = False
                        updateSeatWidgets()
                        _parent.reInit()
                        lblWizard.Text &= vbCrLf & "String THREE has QUIZ TIME pads"
                        Exit Select
                    End If
                End If

                ' Reached only on a tick in which no Exit Select ran, which means all three
                ' markers were already in the label.
                If string1Detected And string2Detected And string3Detected Then
                    setWizardState(wizardState.quizzer1)
                End If
            ' Asks for seat 1 alone to be pressed on each string. Seat 1 alone reading down
            ' confirms the default direction; seat 5 alone reading down means the direction is
            ' reversed.
            Case wizardState.quizzer1
                Dim string1Detected As Boolean = False
                Dim string2Detected As Boolean = False
                Dim string3Detected As Boolean = False

                Dim string1SeatOneDown As Boolean
                Dim string1SeatFiveDown As Boolean
                Dim string2SeatOneDown As Boolean
                Dim string2SeatFiveDown As Boolean
                Dim string3SeatOneDown As Boolean
                Dim string3SeatFiveDown As Boolean

                If lblWizard.Text.Contains("ONE") Then
                    string1Detected = True
                Else
                    string1SeatOneDown = stringSeatOneDown(_parent.team1)
                    string1SeatFiveDown = stringSeatFiveDown(_parent.team1)
                    ' For string 1 the default is from the right, so a seat-1 reading leaves the
                    ' setting unchanged.
                    If string1SeatOneDown Then
                        lblWizard.Text &= vbCrLf & "String ONE is RIGHT-TO-LEFT"
                        Exit Select
                    ElseIf string1SeatFiveDown Then
                        ' Seat 5 reacted instead of seat 1, so string 1 is switched to feed from
                        ' the left and the parent is reinitialised with it.
                        My.Settings.stringIsFromLeft1 = True
                        updateSeatWidgets()
                        _parent.reInit()
                        lblWizard.Text &= vbCrLf & "String ONE is LEFT-TO-RIGHT"
                        Exit Select
                    End If
                End If

                ' Strings 2 and 3 default to feeding from the left, so here a seat-5 reading
                ' switches the setting to from the right.
                If lblWizard.Text.Contains("TWO") Then
                    string2Detected = True
                Else
                    string2SeatOneDown = stringSeatOneDown(_parent.team2)
                    string2SeatFiveDown = stringSeatFiveDown(_parent.team2)
                    If string2SeatOneDown Then
                        lblWizard.Text &= vbCrLf & "String TWO is LEFT-TO-RIGHT"
                        Exit Select
                    ElseIf string2SeatFiveDown Then
                        My.Settings.stringIsFromLeft2 = False
                        updateSeatWidgets()
                        _parent.reInit()
                        lblWizard.Text &= vbCrLf & "String TWO is RIGHT-TO-LEFT"
                        Exit Select
                    End If
                End If

                If lblWizard.Text.Contains("THREE") Then
                    string3Detected = True
                Else
                    string3SeatOneDown = stringSeatOneDown(_parent.team3)
                    string3SeatFiveDown = stringSeatFiveDown(_parent.team3)
                    If string3SeatOneDown Then
                        lblWizard.Text &= vbCrLf & "String THREE is LEFT-TO-RIGHT"
                        Exit Select
                    ElseIf string3SeatFiveDown Then
                        My.Settings.stringIsFromLeft3 = False
                        updateSeatWidgets()
                        _parent.reInit()
                        lblWizard.Text &= vbCrLf & "String THREE is RIGHT-TO-LEFT"
                        Exit Select
                    End If
                End If

                ' Same completion rule as the first phase; entering done also stops the timer.
                If string1Detected And string2Detected And string3Detected Then
                    setWizardState(wizardState.done)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' In the two detection states every change to the label holds the UI thread for 250 ms,
    ''' including the text set on entering the state.
    ''' </summary>
    Private Sub lblWizard_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWizard.TextChanged
        If _currentState = wizardState.allQuizzersUp Or _currentState = wizardState.quizzer1 Then Threading.Thread.Sleep(250)
    End Sub

    ''' <summary>
    ''' Enabled on any selection change, including one that clears the selection, so btnDelete_Click
    ''' checks for a selected item itself.
    ''' </summary>
    Private Sub lstTeamNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTeamNames.SelectedIndexChanged
        btnDelete.Enabled = True
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The list is rebuilt after every delete, which leaves nothing selected while the button
        ' may still be enabled.
        If lstTeamNames.SelectedItem Is Nothing Then Exit Sub
        cDbTeam.delete(lstTeamNames.SelectedItem.ToString)
        populateTeamList()
    End Sub
End Class
