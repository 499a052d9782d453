Imports System.Windows.Forms
Imports belraLor

' The program's forms, settings and storage are shared state: run one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's parts as its main window joins them, in a fresh working folder that holds
''' what its output folder holds: the schemas and the sample question sets in ./resources.
''' </summary>
Friend Module Desk
    ''' <summary>
    ''' Set when the module is first used: the folder holding belraLor.sln, from which the schemas,
    ''' the sample question sets and the built IXROVIO server are read.
    ''' </summary>
    Friend ReadOnly repo As String = findRepo()
    ''' <summary>
    ''' The sample question sets, read where they stand.
    ''' </summary>
    Friend ReadOnly samples As String = IO.Path.Combine(repo, "stubs", "ixrovio", "material", "Sr")
    ''' <summary>
    ''' The pad device file made by the latest freshFolder. Tests append reports to it, or delete it
    ''' before opening the desk so that the interface box is absent.
    ''' </summary>
    Friend padFile As String

    Private Function findRepo() As String
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        Do Until IO.File.Exists(IO.Path.Combine(dir, "belraLor.sln"))
            ' BaseDirectory ends in a separator, and GetDirectoryName of "a/b/" gives "a/b"
            ' itself. The separator is trimmed first so that each pass steps up to "a".
            dir = IO.Path.GetDirectoryName(dir.TrimEnd(IO.Path.DirectorySeparatorChar))
        Loop
        Return dir
    End Function

    ''' <summary>
    ''' Gives each test its own working folder, named by a new GUID under the temp folder, so no
    ''' test sees another's files. It also puts back the shared state that earlier tests changed:
    ''' settings, the pad device and the in-memory tables. It has to run before openDesk, because
    ''' the pad port reads IXROVIO_PADS when it is created.
    ''' </summary>
    Function freshFolder() As String
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "belraLorTests", Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "resources"))
        For Each xsd In {"dsTeam.xsd", "dsBadQuestion.xsd"}
            IO.File.Copy(IO.Path.Combine(repo, "belraLor", xsd), IO.Path.Combine(folder, xsd))
        Next
        For Each sample In IO.Directory.GetFiles(samples)
            IO.File.Copy(sample, IO.Path.Combine(folder, "resources", IO.Path.GetFileName(sample)))
        Next
        ' The program and these tests name files relatively ("resources", "teams.txt"), so from
        ' here on those names resolve inside this folder.
        Environment.CurrentDirectory = folder
        ' As the program starts (MyApplication.OnInitialize): no WinForms synchronization context.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' An empty file means the box is present with no reports yet. The port skips whatever the
        ' file holds when it is created, and here that is nothing.
        padFile = IO.Path.Combine(folder, "pads.txt")
        IO.File.WriteAllText(padFile, "")
        ' UsbHidPort reads this variable in a field initializer, so only ports created after this
        ' call use the new file.
        Environment.SetEnvironmentVariable("IXROVIO_PADS", padFile)
        ' Settings stay in memory between tests (for example, one test sets stringIsClosedCircuit3
        ' to False), so they are put back to their defaults here.
        belraLor.My.MySettings.Default.Reset()
        ' The tables are only replaced, not opened. Tests that use the database without a desk
        ' call cDb.open themselves.
        cDb.dsTeam = New Data.DataSet
        cDb.allTeamsByName.Clear()
        cDb.dsBadQuestion = New Data.DataSet
        cDb.allBadQuestionsByTimeStamp.Clear()
        Return folder
    End Function

    ''' <summary>
    ''' Drops the in-memory tables and reads them again from the working folder's files. What a test
    ''' asserts afterwards is then what was written to disk, not what stayed in memory.
    ''' </summary>
    Sub reopenDb()
        cDb.dsTeam = New Data.DataSet
        cDb.allTeamsByName.Clear()
        cDb.dsBadQuestion = New Data.DataSet
        cDb.allBadQuestionsByTimeStamp.Clear()
        cDb.open()
    End Sub

    Function openDesk() As frmQuizMaster
        Dim desk As New frmQuizMaster
        ' The form is shown without ShowDialog so the test keeps control. Pumping messages for 100
        ' ms lets the form's load work and the first 50 ms pad polls run before the test acts.
        desk.Show()
        wait(100)
        Return desk
    End Function

    ''' <summary>
    ''' Lets the window run until the condition holds, for up to five seconds.
    ''' </summary>
    Sub waitFor(ByVal condition As Func(Of Boolean))
        ' The condition is checked before each wait, so one that already holds costs nothing.
        ' After five seconds the loop just returns and leaves the failure to the next assertion.
        Dim until = Now.AddSeconds(5)
        Do Until condition() OrElse Now > until
            wait(50)
        Loop
    End Sub

    ''' <summary>
    ''' Pumps the message queue on the test thread. The pad port's poll and the dialog answerer are
    ''' WinForms timers, which tick only while messages are processed, so a plain Sleep would
    ''' deliver no reports. The 10 ms sleep keeps the loop from spinning flat out.
    ''' </summary>
    Sub wait(ByVal milliseconds As Integer)
        Dim until = Now.AddMilliseconds(milliseconds)
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Plays the pads: appends reports to the stand-in's device file and lets it poll them.
    ''' </summary>
    Sub pads(ParamArray reports() As String)
        ' Each report ends with a line feed because the port reads only whole lines. It keeps a
        ' trailing partial line for later. The 300 ms wait spans six 50 ms polls, and one poll
        ' raises all the lines it finds, in order.
        IO.File.AppendAllText(padFile, String.Join(vbLf, reports) & vbLf)
        wait(300)
    End Sub

    ''' <summary>
    ''' Runs a step, answering each modal dialog it opens with its OK, Save or Open button, after
    ''' typing the file name, if one is given, into a file dialog, and filling it in, if told how;
    ''' returns the dialogs' captions.
    ''' </summary>
    Function answeringDialogs(ByVal stepToRun As Action, Optional ByVal fileName As String = Nothing, Optional ByVal fill As Action(Of Form) = Nothing) As List(Of String)
        ' The step usually blocks inside ShowDialog. A modal dialog runs its own message loop, so
        ' this WinForms timer still ticks every 300 ms on the same thread and can answer it. A
        ' caption is recorded for each tick that finds the dialog open.
        Dim captions As New List(Of String)
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   ' ToList copies the list first, because closing a dialog
                                   ' removes it from Application.OpenForms while the loop runs.
                                   For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList
                                       captions.Add(dialog.Text)
                                       ' The file name box of a file dialog is taken to be its
                                       ' first editable (DropDown) combo box, found depth first.
                                       Dim nameBox = findControls(dialog).OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                       If fileName IsNot Nothing AndAlso nameBox IsNot Nothing Then nameBox.Text = fileName
                                       ' fill runs on every modal dialog the step opens, before
                                       ' that dialog's button is pressed, so it has to cope with
                                       ' each of them.
                                       If fill IsNot Nothing Then fill(dialog)
                                       Dim answer = findButton(dialog)
                                       ' A dialog with none of the three buttons is closed
                                       ' instead, which ends its ShowDialog with Cancel.
                                       If answer IsNot Nothing Then answer.PerformClick() Else dialog.Close()
                                   Next
                               End Sub
        timer.Start()
        stepToRun()
        ' Stopped once the step returns, so a dialog opened by a later call goes unanswered.
        timer.Stop()
        Return captions
    End Function

    Private Function findButton(ByVal parent As Control) As Button
        ' "&" is removed because it marks a keyboard mnemonic, so "&Save" still matches "Save".
        ' The first match in depth-first order wins.
        Return findControls(parent).OfType(Of Button).FirstOrDefault(Function(b) {"OK", "Save", "Open"}.Contains(b.Text.Replace("&", "")))
    End Function

    Private Function findControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' Every descendant of parent but not parent itself, each control followed by its own
        ' descendants before its next sibling.
        Return parent.Controls.Cast(Of Control).SelectMany(Function(child) {child}.Concat(findControls(child)))
    End Function

    Function light(ByVal seat As ctlSeat) As Label
        ' Single fails the test unless the seat holds exactly one lblLight at any depth.
        Return seat.Controls.Find("lblLight", True).Cast(Of Label).Single
    End Function
End Module

Public Class BelraLorTests

    ''' <summary>
    ''' In a report such as "0 0 30 31 0", the third to fifth numbers are strings one to three, one
    ''' bit per pad. Under these settings, string one counts from the right, so 30 (31 without bit
    ''' 0) is team 1's seat 5. String two counts from the left, so 29 (31 without bit 1) is team 2's
    ''' seat 2. The closed strings show a quizzer up as a cleared bit; open string three shows one
    ''' as a set bit, so "1" is team 3's seat 1.
    ''' </summary>
    <Fact> Sub PadReportsLightSeatsInOrder()
        freshFolder()
        ' String one: closed circuit from the right; two: closed from the left; three: open from the left.
        belraLor.My.MySettings.Default.stringIsClosedCircuit3 = False
        Dim desk = openDesk()
        ' A quizzer who jumps and sits again within a second of the reference flashes: an error.
        desk.chkReference.Checked = True
        desk.chkReference.Checked = False
        ' In string two, bit 0 clears and sets again at once: the quick jump and sit that the
        ' comment above calls an error.
        pads("0 0 31 31 0", "0 0 31 30 0", "0 0 31 31 0")
        Assert.Equal("Error", light(desk.team2.seat1).Text)
        Assert.False(desk.interfaceDeviceNotFound)
        pads("0 0 30 31 0")
        Assert.True(desk.team1.seat5.isJumpWinner)
        Assert.Equal("5/Team 1", desk.lblJumpWinner.Text)
        pads("0 0 30 29 1")
        Assert.Equal(belraLor.My.MySettings.Default.quizzerUpColor2nd, desk.team2.seat2.pnlBackground.BackColor)
        Assert.Equal(belraLor.My.MySettings.Default.quizzerUpColorNth, desk.team3.seat1.pnlBackground.BackColor)
        ' All pads seated again clears the jump winner label.
        pads("0 0 31 31 0")
        Assert.Equal("", desk.lblJumpWinner.Text)
        ' Escape cancels a seat label being typed, though hiding the box takes its focus away.
        Dim seat = desk.team1.seat1
        Dim label = seat.Controls.Find("lblText", True).Single
        Dim text = label.Text
        seat.txtText.Text = "Zq"
        ' OnKeyPress and OnLostFocus are protected on Control, so reflection calls them on the
        ' text box directly. They run in the order the comment above guards: Escape first, then
        ' the loss of focus.
        Dim raise = Sub(name As String, args As EventArgs) GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(seat.txtText, {args})
        raise("OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Escape)))
        raise("OnLostFocus", EventArgs.Empty)
        Assert.Equal(text, label.Text)
        desk.Close()
    End Sub

    ''' <summary>
    ''' With the device file deleted before the desk is made, the port's SpecifiedDevice is Nothing,
    ''' and the desk reports this through its flag.
    ''' </summary>
    <Fact> Sub MissingPadBoxIsReported()
        freshFolder()
        IO.File.Delete(padFile)
        Dim desk = openDesk()
        Assert.True(desk.interfaceDeviceNotFound)
        desk.Close()
    End Sub

    ''' <summary>
    ''' The wizard learns each string's wiring from reports. With everyone standing, strings one and
    ''' two read 0, so they are closed circuit, while string three reads 31. Then pad 1 of each
    ''' string is triggered. 16 is bit 4 alone, the fifth pad, so strings one and two count from the
    ''' right. 30 lacks only bit 0, so string three counts from the left.
    ''' </summary>
    <Fact> Sub SeatWizardDetectsStrings()
        freshFolder()
        Dim desk = openDesk()
        Dim seat As New frmSeat(desk)
        seat.Show()
        ' The first report, with everyone seated, arrives before the wizard starts.
        pads("0 0 31 31 31")
        seat.btnWizardStart.PerformClick()
        ' Everyone stands: strings one and two read all standing (Acme), three all seated (Quiz Time).
        pads("0 0 0 0 31")
        waitFor(Function() seat.lblWizard.Text.StartsWith("Trigger seat pad 1"))
        ' Pad 1 of each string; string two's first seat is its fifth pad, so it runs from the right.
        pads("0 0 16 16 30")
        waitFor(Function() seat.lblWizard.Text.StartsWith("All strings have been detected"))
        Dim settings = belraLor.My.MySettings.Default
        Assert.Equal({True, True, False}, {settings.stringIsClosedCircuit1, settings.stringIsClosedCircuit2, settings.stringIsClosedCircuit3})
        Assert.Equal({False, False, True}, {settings.stringIsFromLeft1, settings.stringIsFromLeft2, settings.stringIsFromLeft3})
        seat.Close()
        desk.Close()
    End Sub

    ''' <summary>
    ''' After reInit, the first report is all seated. The second lacks bit 2 on string two (27 = 31
    ''' − 4). String two counts from the left by default, so that is team 2's seat 3, the first one
    ''' up.
    ''' </summary>
    <Fact> Sub FirstQuizzerUpAfterReInit()
        freshFolder()
        Dim desk = openDesk()
        desk.reInit()
        pads("0 0 31 31 31 0", "0 0 31 27 31 0")
        Assert.Equal(belraLor.My.MySettings.Default.quizzerUpColor1st, desk.team2.seat3.pnlBackground.BackColor)
        Assert.Equal("3/Team 2", desk.lblJumpWinner.Text)
        desk.Close()
    End Sub

    <Fact> Sub SeatSetupReachesPadsWhenClosed()
        freshFolder()
        Dim desk = openDesk()
        ' String one, from the right, becomes Quiz Time: a set bit is a quizzer standing.
        answeringDialogs(Sub() desk.mnuToolsSeat.PerformClick(), fill:=Sub(dialog) CType(dialog, frmSeat).ddlStringType1.SelectedIndex = 1)
        ' The Seat Setup dialog was answered with OK after fill changed string one's type, so
        ' string one now reads a set bit as standing and still counts from the right. "1" is
        ' therefore team 1's seat 5, and the zero report before it leaves seat 1 seated.
        pads("0 0 0 31 31 0", "0 0 1 31 31 0")
        Assert.True(desk.team1.seat5.isJumpWinner)
        Assert.False(desk.team1.seat1.isStanding)
        desk.Close()
    End Sub

    <Fact> Sub TeamsAreSavedListedAndImported()
        freshFolder()
        Dim desk = openDesk()
        desk.team1.cboTeamName.Text = "Eagles"
        ' Losing focus commits the typed name. It then appears in the other teams' lists, and team
        ' 3 keeps its own label.
        GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(desk.team1.cboTeamName, {EventArgs.Empty})
        Assert.Contains("Eagles", desk.team3.cboTeamName.Items.Cast(Of String))
        Assert.Equal("Team 3", desk.team3.text)
        cDbTeam.delete("Eagles")
        Assert.Empty(cDb.allTeamsByName)
        ' Going by the asserted result, blank lines separate blocks and only each block's first
        ' line is a team name. Surrounding quotes are dropped, and a repeated name is kept once.
        IO.File.WriteAllText("teams.txt", "Lions" & vbCrLf & "Ann Lee" & vbCrLf & vbCrLf & """Bears""" & vbCrLf & vbCrLf & "Lions" & vbCrLf)
        cDbTeam.load("teams.txt")
        reopenDb()
        Assert.Equal({"Bears", "Lions"}, cDb.allTeamsByName.Keys.OrderBy(Function(n) n).ToArray)
        desk.Close()
    End Sub

    <Fact> Sub BadQuestionIsSavedAndReadBack()
        freshFolder()
        cDb.open()
        updateMaterial("0", "./resources")
        Dim question As New cQmQuestion("James", "2", "3", "Who sat in the good place?", "The rich visitor", "", Nothing)
        cDbBadQuestion.insert(modMain.material.currentRevision.ToString, question, "answer is wrong")
        ' A second one within the same second.
        cDbBadQuestion.insert(modMain.material.currentRevision.ToString, question, "")
        reopenDb()
        Assert.Equal(2, cDb.allBadQuestionsByTimeStamp.Count)
        Dim saved = cDb.allBadQuestionsByTimeStamp.Values.First
        ' Same checks that the saved reference resolves to the very verse object of the loaded
        ' material.
        Assert.Same(modMain.material.book("James").chapter("2").verse("3"), saved.reference.verse)
        Assert.Equal("answer is wrong", saved.notes)
        Assert.Equal("The rich visitor", saved.answerText)
        ' A program index past the list loads no material.
        updateMaterial("9", "./resources")
        Assert.Null(modMain.material)
    End Sub

    <Fact> Sub BadQuestionsAreSavedToFlashDrives()
        Dim folder = freshFolder()
        ' Two flash drives plugged in, one not.
        Dim drives = {"usbA", "usbB", "usbC"}.Select(Function(name) IO.Path.Combine(folder, name)).ToArray
        IO.Directory.CreateDirectory(drives(0))
        IO.Directory.CreateDirectory(drives(1))
        ' The drive query reads this variable each time, with folders separated by the platform's
        ' path separator. It is cleared again below so later tests see no drives.
        Environment.SetEnvironmentVariable("IXROVIO_FLASH_DRIVES", String.Join(IO.Path.PathSeparator, drives))
        Dim desk = openDesk()
        cDbBadQuestion.insert("sample", New cQmQuestion("Jude", "1", "3", "Who led them?", "The Lord", "", Nothing), "answer is wrong")
        ' Mono's message box keeps its text in a field of its own.
        Dim messages As New List(Of String)
        answeringDialogs(Sub() desk.mnuToolsSaveBadQuestions.PerformClick(), fill:=Sub(dialog) messages.Add(dialog.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)))
        Environment.SetEnvironmentVariable("IXROVIO_FLASH_DRIVES", Nothing)
        Assert.Equal({"Bad questions saved to 2 flash drive(s)."}, messages)
        For Each drive In drives.Take(2)
            Dim saved As New Data.DataSet
            ' Each drive gets a file named after this machine, holding the one bad question
            ' inserted above.
            saved.ReadXml(IO.Path.Combine(drive, "dsBadQuestion_" & Environment.MachineName & ".xml"))
            Assert.Equal("answer is wrong", saved.Tables("badQuestion").Rows.Cast(Of Data.DataRow).Single()("notes"))
        Next
        ' Saving creates no folder for the absent drive.
        Assert.False(IO.Directory.Exists(drives(2)))
        desk.Close()
    End Sub

    <Fact> Sub ExportedSettingsAreImported()
        Dim folder = freshFolder()
        Dim settings = belraLor.My.MySettings.Default
        cDb.open()
        cDbTeam.insert("Eagles")
        settings.jumpWinnerLabel = "First up"
        settings.quizzerUpColor1st = Drawing.Color.FromArgb(1, 2, 3)
        Dim exported = IO.Path.Combine(folder, "settings.ixrovioQm")
        ' The export's save dialog receives this file name. The later assertions show the file
        ' carries teams, settings and question sets.
        answeringDialogs(Sub() exportSettings(), exported)
        cDbTeam.clear()
        settings.jumpWinnerLabel = "x"
        IO.File.Delete(IO.Path.Combine("resources", "material.JamesJude1.xml"))
        Assert.Contains("Settings Import Complete", answeringDialogs(Sub() importSettings(exported)))
        Assert.Equal("First up", settings.jumpWinnerLabel)
        Assert.Equal(Drawing.Color.FromArgb(1, 2, 3).ToArgb, settings.quizzerUpColor1st.ToArgb)
        Assert.Equal({"Eagles"}, cDb.allTeamsByName.Keys.ToArray)
        Assert.True(IO.File.Exists(IO.Path.Combine("resources", "material.JamesJude1.xml")))
        ' A settings file without a materials section keeps the question sets there are.
        Dim withoutMaterials As New Xml.XmlDocument
        withoutMaterials.Load(exported)
        ' Removes the section named in the comment above, then saves the file over the export.
        withoutMaterials.DocumentElement.RemoveChild(withoutMaterials.SelectSingleNode("ixrovio-QM/materials"))
        withoutMaterials.Save(exported)
        Assert.Contains("Settings Import Complete", answeringDialogs(Sub() importSettings(exported)))
        Assert.True(IO.File.Exists(IO.Path.Combine("resources", "material.JamesJude1.xml")))
    End Sub

    <Fact> Sub SavedSettingsKeepTheirValues()
        freshFolder()
        belraLor.My.MySettings.Default.lastQuizNumber = 1
        belraLor.My.MySettings.Default.Save()
        ' Mono keeps the tests' settings in a folder named after this assembly.
        Dim file = IO.Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "user.config", IO.SearchOption.AllDirectories).Single(Function(f) f.Contains(IO.Path.DirectorySeparatorChar & "Tests_"))
        ' A first start: every setting holds its default, and one is changed before saving.
        IO.File.Delete(file)
        ' A new instance rather than Default, so it starts from the defaults instead of values
        ' loaded before the file was deleted.
        Dim settings As New belraLor.My.MySettings
        settings.lastQuizNumber = 3
        settings.Save()
        Dim written As New Xml.XmlDocument
        written.Load(file)
        ' Reads a setting's value element by its name attribute. Trim drops the whitespace that
        ' may surround the value text.
        Dim value = Function(name As String) written.SelectSingleNode("//setting[@name='" & name & "']/value").InnerText.Trim
        Assert.Equal("3", value("lastQuizNumber"))
        Assert.Equal("Quizzer", value("seatButtonLabelOccupied"))
        ' Settings that were never changed are written too, holding their defaults.
        Assert.Equal("True", value("stringIsClosedCircuit1"))
    End Sub

    <Fact> Sub BuildsRtfFromSplitText()
        ' As the expected arrays show, words and the text between them alternate, with an empty
        ' word between two adjacent separators. With True, the words are also lower-cased.
        Assert.Equal({"Hi", ",", "", " ", "you"}, stripAndSplitText("Hi, you", False))
        Assert.Equal({"who", " ", "ran"}, stripAndSplitText("Who ran", True))
        Dim font As New Drawing.Font("Arial", 10)
        Dim c = Drawing.Color.Red
        ' "Not" underlines the question's words that the verse lacks.
        Dim rtf = buildQuestionRtf("James 1:1", "Who ran home?", {"who", "ran"}, c, c, c, c, font, "Not", True, True)
        ' \fs20 is the 10-point font in RTF half-points. "home" is not among the given verse
        ' words, so it alone is underlined, and the reference is struck through after "BAD...".
        Assert.Contains("\fs20\cf1 BAD...\strike James 1:1\strike0  Who ran \ul home\ul0 ?\par }", rtf)
        Assert.DoesNotContain("BAD", buildQuestionRtf("J", "Who", {}, c, c, c, c, font, "None", False, False))
        ' "OR" splits the answer into bullet lines in the first colour, and "(*FF*Saul)" becomes
        ' the line "FF: Saul" in the third colour.
        Dim answer = buildAnswerRtf("Paul OR Simon (*FF*Saul)", c, c, font)
        Assert.Contains("\cf1 • Paul\par\cf1 • Simon \par\cf3 FF: Saul\par}", answer)
    End Sub

End Class

''' <summary>
''' Generating a quizmeet in the Generate window and running it in the main window.
''' </summary>
Public Class QuizRunTests

    ''' <summary>
    ''' James 1 and 2 new, James 3 and Jude old, 2 quizzes of 50 questions, 50% new.
    ''' </summary>
    Private Shared Function openGenerate(ByVal desk As frmQuizMaster) As frmGenerate
        Dim generate As New frmGenerate(desk)
        generate.Show()
        For Each path In {"James\ch. 1", "James\ch. 2"}
            ' Find searches node names, which here are the nodes' full paths. Single fails unless
            ' exactly one node matches.
            generate.tvNew.Nodes.Find(path, True).Single.Checked = True
        Next
        For Each path In {"James\ch. 3", "Jude"}
            generate.tvOld.Nodes.Find(path, True).Single.Checked = True
        Next
        ' These indexes give the values in the summary above: 1 is 2 quizzes, 0 is 50 questions
        ' and 5 is 50% new.
        generate.ddlQuizzesPerMeet.SelectedIndex = 1
        generate.ddlQuestionsPerQuiz.SelectedIndex = 0
        generate.ddlNewPercentage.SelectedIndex = 5
        Return generate
    End Function

    Private Shared Sub generateMeet(ByVal desk As frmQuizMaster, ByVal quizCode As String)
        Dim generate = openGenerate(desk)
        generate.txtQuizCode.Text = quizCode
        ' Any dialog during generation, such as a warning, fails the test.
        Assert.Empty(answeringDialogs(Sub() generate.btnGenerate.PerformClick()))
    End Sub

    Private Shared Function questionTexts(ByVal desk As frmQuizMaster) As List(Of String)
        ' Every question of every quiz as its reference and text, in meet order, so two meets can
        ' be compared entry by entry.
        Return desk._meet.SelectMany(Function(quiz) quiz).Select(Function(q) q.reference(False) & " " & q.questionText).ToList
    End Function

    <Fact> Sub GeneratedMeetRunsInTheWindow()
        freshFolder()
        Dim desk = openDesk()
        generateMeet(desk, Global.Material.cHashCode.quizCode(4242))
        Assert.Contains(Global.Material.cHashCode.quizCode(4242), belraLor.My.MySettings.Default.lastGeneratedQuizmeetFilename)
        Assert.Equal({50, 50}, desk._meet.Select(Function(quiz) quiz.Count).ToArray)
        Dim questions = desk._meet.SelectMany(Function(quiz) quiz).ToList
        ' 100 distinct material questions over 2 × 50 places means no question repeats anywhere in
        ' the meet.
        Assert.Equal(100, questions.Select(Function(q) q.materialQuestion).Distinct.Count)
        ' 50 of the 100 come from new verses: the 50% chosen in openGenerate.
        Assert.Equal(50, questions.Where(Function(q) q.materialQuestion.verse.age = Global.Material.eMaterialAge.isNew).Count)
        Assert.Contains(questions, Function(q) q.materialQuestion.isQuote)
        ' Moving on marks a question read; a bad one is logged and shown as such.
        desk.btnNext.PerformClick()
        desk.btnPrevious.PerformClick()
        Assert.True(questions(0).wasRead)
        Assert.False(questions(2).wasRead)
        ' After the bad question dialog is answered, the question is shown with its "BAD..." mark
        ' and exactly one entry is logged.
        Assert.Contains("Bad question", answeringDialogs(Sub() desk.btnBadQuestion.PerformClick()))
        Assert.StartsWith("BAD..." & questions(0).reference(False), desk.rtbQuestion.Text)
        Assert.Equal(questions(0).reference(False), cDb.allBadQuestionsByTimeStamp.Values.Single.reference.ToString)
        Assert.Equal(questions(0).verseText, desk.rtbVerse.Text)
        desk.Close()
    End Sub

    <Fact> Sub SameCodeGivesSameMeet()
        freshFolder()
        Dim desk = openDesk()
        generateMeet(desk, Global.Material.cHashCode.quizCode(777))
        Dim first = questionTexts(desk)
        ' The same quiz code gives an equal list again, and a different code gives a different
        ' list.
        generateMeet(desk, Global.Material.cHashCode.quizCode(777))
        Assert.Equal(first, questionTexts(desk))
        generateMeet(desk, Global.Material.cHashCode.quizCode(778))
        Assert.NotEqual(first, questionTexts(desk))
        desk.Close()
    End Sub

    <Fact> Sub SavedMeetReopensAtLastQuestion()
        freshFolder()
        Dim desk = openDesk()
        generateMeet(desk, Global.Material.cHashCode.quizCode(99))
        desk.cboQuiz.SelectedIndex = 1
        ' numQuestion counts from 1, so 5 is _meet(1)(4).
        desk.numQuestion.Value = 5
        Dim shown = desk._meet(1)(4).questionText
        desk.Close()
        ' Cleared so that the reopened desk can only get its question set from the saved meet.
        modMain.material = Nothing
        ' The next start opens the saved zip, with the question set stored in it.
        desk = openDesk()
        Assert.Equal(shown, desk._meet(1)(4).questionText)
        Assert.Equal("of 50", desk.lblQuestionCount.Text)
        Assert.Equal(1, desk.cboQuiz.SelectedIndex)
        Assert.Equal(5D, desk.numQuestion.Value)
        Assert.NotNull(desk._meet(1)(4).materialQuestion)
        Assert.Equal("James and Jude sample, revision 2", modMain.material.currentRevision.name)
        desk.Close()
    End Sub

    <Fact> Sub PracticeUsesSavedNewMaterial()
        freshFolder()
        ' Each entry is a program code, "|", then verse keys each ending in a comma. The desk is
        ' opened afterwards, so it reads this value.
        belraLor.My.MySettings.Default.generateNewMaterialKeys = New Specialized.StringCollection From {"Sr|Jude 1:1,Jude 1:2,Jude 1:3,"}
        Dim desk = openDesk()
        desk.mnuToolsPracticeQuotes.PerformClick()
        ' The three saved Jude verses give a single quiz of 3 quotes. The practice quiz gives more
        ' questions, all from those verses.
        Assert.Equal(3, desk._meet.Single.Count)
        Assert.True(desk._meet.Single.All(Function(q) q.materialQuestion.isQuote))
        desk.mnuToolsPracticeQuiz.PerformClick()
        Assert.True(desk._meet.Single.Count > 3)
        Assert.True(desk._meet.Single.All(Function(q) q.reference(False).StartsWith("Jude 1:")))
        desk.Close()
    End Sub

    <Fact> Sub CodeWarningsBlockGenerate()
        freshFolder()
        Dim desk = openDesk()
        Dim generate = openGenerate(desk)
        generate.txtQuizCode.Text = "1234-5678"
        Assert.Equal("'Quiz Code' invalid", generate.lblCodeWarnings.Text)
        Assert.False(generate.btnGenerate.Enabled)
        generate.txtQuizCode.Text = ""
        ' A material code made for 3 quizzes per meet names the wrong setting.
        Dim revision = CType(generate.ddlRevision.SelectedItem, Global.Material.cRevision)
        ' This material code was made for 3 quizzes per meet, while openGenerate chose 2, so the
        ' warning names that setting.
        generate.txtMaterialCode.Text = Global.Material.cHashCode.materialCode(revision, 3, 50, ",", ",", 50)
        Assert.Equal("'Quizzes per meet' incorrect", generate.lblCodeWarnings.Text)
        generate.txtMaterialCode.Text = "0000-0000-0000"
        Assert.Equal("'Material Code' invalid", generate.lblCodeWarnings.Text)
        generate.txtMaterialCode.Text = ""
        ' With nothing selected, Generate asks for material.
        generate.btnClearNew.PerformClick()
        generate.btnClearOld.PerformClick()
        Assert.True(generate.btnGenerate.Enabled)
        Dim lastMeet = belraLor.My.MySettings.Default.lastGeneratedQuizmeetFilename
        Assert.Contains("Selct Material", answeringDialogs(Sub() generate.btnGenerate.PerformClick()))
        Assert.Equal(lastMeet, belraLor.My.MySettings.Default.lastGeneratedQuizmeetFilename)
        generate.Close()
        desk.Close()
    End Sub

End Class

''' <summary>
''' Updating question sets and submitting bad questions against the IXROVIO stand-in, on the port the program's
''' config names.
''' </summary>
Public Class IxrovioTests

    Private Shared Function startStandIn() As Process
        Dim config As New Xml.XmlDocument
        config.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "belraLor.exe.config"))
        ' The port comes from the program's own client endpoint in belraLor.exe.config, so the
        ' server listens where the program calls.
        Dim port = New Uri(config.SelectSingleNode("//client/endpoint/@address").Value).Port
        ' Runs the built ixrovio.exe under mono without a shell, with its output captured so the
        ' test can tell when it is listening.
        Dim standIn = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(repo, "stubs", "ixrovio", "bin", "Debug", "net48", "ixrovio.exe") & """ " & port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Its first line says that it listens.
        Dim listening As New Threading.ManualResetEvent(False)
        ' The server writes one line after HttpListener.Start and before it waits for requests.
        ' WaitOne gives up after 5 seconds without failing, leaving any failure to the calls that
        ' follow.
        AddHandler standIn.OutputDataReceived, Sub(sender, e) listening.Set()
        standIn.BeginOutputReadLine()
        listening.WaitOne(5000)
        Return standIn
    End Function

    <Fact> Sub UpdateFetchesAndClearsQuestionSets()
        Dim folder = freshFolder()
        ' Empties resources so that every question set found afterwards came from the server.
        For Each file In IO.Directory.GetFiles("resources")
            IO.File.Delete(file)
        Next
        Dim update As New frmUpdate
        update.Show()
        Dim standIn = startStandIn()
        Try
            Assert.Empty(answeringDialogs(Sub() update.btnUpdate.PerformClick()))
        Finally
            ' Killed in Finally so the server does not outlive a failing assertion, and waited for
            ' so it has exited before the update is tried again below.
            standIn.Kill()
            standIn.WaitForExit()
        End Try
        Assert.Equal({"material.material.JamesJude1.xml", "material.material.JamesJude2.xml"}, IO.Directory.GetFiles("resources").Select(Function(f) IO.Path.GetFileName(f)).OrderBy(Function(f) f).ToArray)
        Dim varsity = update.tvPrograms.Nodes(0)
        ' Under the first program node, the revisions are listed newest first.
        Assert.Equal({"James and Jude sample, revision 2", "James and Jude sample, revision 1"}, varsity.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray)
        answeringDialogs(Sub() update.btnClear.PerformClick())
        Assert.Empty(IO.Directory.GetFiles("resources"))
        Assert.Equal(0, update.tvPrograms.Nodes(0).Nodes.Count)
        ' With the stand-in stopped, the update says it can't reach the server.
        Assert.Equal({"Internet connected?"}, answeringDialogs(Sub() update.btnUpdate.PerformClick()))
        update.Close()
    End Sub

    <Fact> Sub SubmittedBadQuestionIsConfirmed()
        freshFolder()
        cDb.open()
        updateMaterial("0", "./resources")
        ' insert returns the logged entry, which is handed to the submit form.
        Dim logged = cDbBadQuestion.insert("sample", New cQmQuestion("Jude", "1", "3", "Who led them?", "The Lord", "", Nothing), "")
        Dim standIn = startStandIn()
        Try
            ' The server's reply, "Bad question received for <reference>.", carries the question's
            ' reference.
            Assert.Contains("Jude 1:3", New frmBadQuestion(logged).submit())
        Finally
            standIn.Kill()
            standIn.WaitForExit()
        End Try
    End Sub

End Class
