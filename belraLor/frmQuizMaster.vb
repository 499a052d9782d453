Imports UsbLibrary

''' <summary>
''' The quiz master's desk: the three teams and their pad lights, and the loaded quizmeet, a list
''' of quizzes of cQmQuestion, shown one question at a time.
''' </summary>
Public Class frmQuizMaster

    ''' <summary>
    ''' HID port created in Load; each report it receives is handed straight to
    ''' _interface.receiveData.
    ''' </summary>
    Private WithEvents _usbPort As UsbHidPort
    ''' <summary>
    ''' Built around _usbPort and passed to all three teams; its deviceNotFound and dataReceived
    ''' events set and clear _interfaceDeviceNotFound.
    ''' </summary>
    Private WithEvents _interface As cInterface
    ''' <summary>
    ''' Set by deviceNotFound and cleared again by the next dataReceived, so it reflects the latest
    ''' of the two events.
    ''' </summary>
    Private _interfaceDeviceNotFound As Boolean = False
    ''' <summary>
    ''' Re-entrancy guard for setTeamInfo; true only while the three team lists are being refilled.
    ''' </summary>
    Private _settingTeamInfo As Boolean = False
    ''' <summary>
    ''' True while showQuestion moves cboQuiz and numQuestion itself, so their change handlers don't
    ''' call moveTo back.
    ''' </summary>
    Private _showing As Boolean = False
    ''' <summary>
    ''' Outer list is the quizzes in load order, inner list the questions of one quiz; replaced
    ''' whole by loadQuizzes and loadPractice.
    ''' </summary>
    Friend _meet As New List(Of List(Of cQmQuestion))
    ''' <summary>
    ''' Zero-based. Together with _questionIndex, -1 means no question is shown; showQuestion sets
    ''' both at once and currentQuestion returns Nothing while either is negative.
    ''' </summary>
    Private _quizIndex As Integer = -1
    Private _questionIndex As Integer = -1

    Public ReadOnly Property interfaceDeviceNotFound As Boolean
        Get
            Return _interfaceDeviceNotFound
        End Get
    End Property

    Private Sub frmQuizMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order matters: the port and interface must exist before the teams get _interface,
        ' and reInit resets that interface.
        init()
        ' The bad-question log's references resolve against the current program's newest set.
        updateMaterial(My.Settings.generateProgram.ToString, "./resources")
        _usbPort = New UsbHidPort
        _interface = New cInterface(_usbPort)
        lblJumpWinnerCaption.Text = My.Settings.jumpWinnerLabel
        lblJumpWinner.Text = ""
        ' Each seat gets the shared interface, its string number and that string's closed-circuit
        ' and from-left settings.
        team1.init(_interface, cPad.eStringNumber.one, My.Settings.stringIsClosedCircuit1, My.Settings.stringIsFromLeft1)
        team2.init(_interface, cPad.eStringNumber.two, My.Settings.stringIsClosedCircuit2, My.Settings.stringIsFromLeft2)
        team3.init(_interface, cPad.eStringNumber.three, My.Settings.stringIsClosedCircuit3, My.Settings.stringIsFromLeft3)
        reInit()
        setTeamInfo()
        ' Reopens the quizmeet, quiz and question that were current when the program last closed.
        Dim lastFile As String = My.Settings.lastGeneratedQuizmeetFilename
        ' An empty setting or a missing file skips the reopen, leaving no question shown.
        If lastFile <> "" AndAlso IO.File.Exists(lastFile) Then
            ' Read before openQuizmeet, because its showQuestion(0, 0) overwrites both saved
            ' numbers.
            Dim lastQuiz As Integer = My.Settings.lastQuizNumber
            ' The question number is saved as text. Val of text that isn't a number gives 0, e.g.
            ' "" opens question 0.
            Dim lastQuestion As Integer = CInt(Val(My.Settings.lastQuestionNumber))
            ' A zip that fails to load is only logged, so the form still opens.
            Try
                openQuizmeet(lastFile)
                ' Saved indices are zero-based; ones that no longer fit the meet fall back to the
                ' first quiz or question in showQuestion.
                showQuestion(lastQuiz, lastQuestion)
            Catch ex As Exception
                logException(ex)
            End Try
        End If
    End Sub

#Region "Teams and pads"

    ''' <summary>
    ''' Applies the string settings to the pads the seats got at load; new pads would join the
    ''' interface beside the old ones, which keep their places in the standing order.
    ''' </summary>
    Public Sub reInit()
        ' Each team takes its own pair of string settings, and the displays are refreshed only
        ' after all three are set.
        team1.setIsClosedCircuit(My.Settings.stringIsClosedCircuit1)
        team1.setIsStringIsFromLeft(My.Settings.stringIsFromLeft1)
        team2.setIsClosedCircuit(My.Settings.stringIsClosedCircuit2)
        team2.setIsStringIsFromLeft(My.Settings.stringIsFromLeft2)
        team3.setIsClosedCircuit(My.Settings.stringIsClosedCircuit3)
        team3.setIsStringIsFromLeft(My.Settings.stringIsFromLeft3)
        team1.updateDisplay()
        team2.updateDisplay()
        team3.updateDisplay()
        ' Reset comes last, after every pad has its new wiring settings.
        _interface.reset()
    End Sub

    ''' <summary>
    ''' Fills each team's list with the saved team names and keeps the name it shows. Setting the
    ''' names can raise TeamNameSelected again, so the refresh doesn't call itself.
    ''' </summary>
    Public Sub setTeamInfo()
        If _settingTeamInfo Then Exit Sub
        _settingTeamInfo = True
        ' Keyed by name, so every team list comes out in alphabetical order.
        Dim teamList As New SortedList
        For Each name As String In cDb.allTeamsByName.Keys
            teamList.Add(name, name)
        Next
        ' Passing the team's current text keeps the chosen name selected in the refilled list.
        team1.setTeamInfo(team1.text, teamList)
        team2.setTeamInfo(team2.text, teamList)
        team3.setTeamInfo(team3.text, teamList)
        _settingTeamInfo = False
    End Sub

    Private Sub team_TeamNameSelected(ByVal team As ctlTeam, ByVal name As String) Handles team1.TeamNameSelected, team2.TeamNameSelected, team3.TeamNameSelected
        ' A choice on any team refreshes the lists of all three teams.
        setTeamInfo()
    End Sub

    Private Sub _usbPort_OnDataRecieved(ByVal sender As Object, ByVal args As DataRecievedEventArgs) Handles _usbPort.OnDataRecieved
        _interface.receiveData(args)
    End Sub

    Private Sub _interface_deviceNotFound(ByVal sender As Object, ByVal e As EventArgs) Handles _interface.deviceNotFound
        _interfaceDeviceNotFound = True
    End Sub

    Private Sub _interface_dataReceived(ByVal sender As Object, ByVal e As EventArgs) Handles _interface.dataReceived
        _interfaceDeviceNotFound = False
    End Sub

    ''' <summary>
    ''' A new jump winner shows as quizzer/team. Otherwise the label is cleared only once no team
    ''' has anyone standing, so it keeps the last winner while any quizzer still stands.
    ''' </summary>
    Private Sub team_LightChanged(ByVal team As ctlTeam, ByVal quizzer As ctlSeat) Handles team1.LightChanged, team2.LightChanged, team3.LightChanged
        If quizzer.isJumpWinner Then
            lblJumpWinner.Text = quizzer.text & "/" & team.text
        ElseIf Not (team1.hasStandingQuizzer Or team2.hasStandingQuizzer Or team3.hasStandingQuizzer) Then
            lblJumpWinner.Text = ""
        End If
    End Sub

    Private Sub chkReference_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReference.CheckedChanged
        ' Checking the box starts pre-reference for all three teams, and unchecking ends it.
        For Each team As ctlTeam In New ctlTeam() {team1, team2, team3}
            If chkReference.Checked Then
                team.InPreReferenceBegin()
            Else
                team.InPreReferenceEnd()
            End If
        Next
    End Sub

#End Region

#Region "Quizmeet"

    ''' <summary>
    ''' Loads the zip that frmGenerate made from newMaterial, which becomes the current material.
    ''' </summary>
    Public Function loadGeneratedZip(ByVal newMaterial As Global.Material.cMaterial, ByVal zipStream As IO.Stream) As Boolean
        ' The material is replaced before the questions load, so materialQuestion links each
        ' question to newMaterial. The zip itself supplies no material.
        updateMaterial(newMaterial.program.code, newMaterial)
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zipStream)
            loadQuizzes(zip, False)
        End Using
        ' Always returns True; a bad zip surfaces as an exception from ZipFile.Read or loadQuizzes
        ' instead.
        showQuestion(0, 0)
        Return True
    End Function

    ''' <summary>
    ''' Loads a saved quizmeet zip with the question set stored in it.
    ''' </summary>
    Private Sub openQuizmeet(ByVal path As String)
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(path)
            ' True makes the zip's own non-.qm entries become the current material.
            loadQuizzes(zip, True)
        End Using
        ' Remembered only after a successful load, because an exception skips this line.
        My.Settings.lastGeneratedQuizmeetFilename = path
        showQuestion(0, 0)
    End Sub

    Private Sub loadQuizzes(ByVal zip As Ionic.Zip.ZipFile, ByVal loadMaterial As Boolean)
        ' Works in three passes. It parses every .qm entry first and picks up the program code,
        ' then feeds the material entries, then builds the questions. The material must be in
        ' place before the questions are built, so materialQuestion can find them.
        Dim quizDocuments As New List(Of Xml.XmlDocument)
        Dim programCode As String = ""
        ' Reset on every load. Any one .qm carrying the comment turns book names off for the whole
        ' meet.
        omitBookName = False
        For Each entry As Ionic.Zip.ZipEntry In zip.Entries
            If entry.FileName.EndsWith(".qm") Then
                Dim quizDocument As New Xml.XmlDocument
                ' With no resolver, the document loads without fetching any external DTD or
                ' entity.
                quizDocument.XmlResolver = Nothing
                quizDocument.Load(entry.OpenReader())
                ' The comments before <QuestionSet> name the program and may ask to omit book names.
                For Each node As Xml.XmlNode In quizDocument.ChildNodes
                    If node.NodeType = Xml.XmlNodeType.Comment Then
                        Dim comment As String = node.Value.Trim
                        If comment.StartsWith("program & ") Then programCode = comment.Substring(10)
                        If comment = "omitBookName" Then omitBookName = True
                    End If
                Next
                quizDocuments.Add(quizDocument)
            End If
        Next
        If loadMaterial Then
            For Each entry As Ionic.Zip.ZipEntry In zip.Entries
                ' Every non-.qm entry goes to updateMaterial with the code found above, or "" when
                ' no .qm named a program.
                If Not entry.FileName.EndsWith(".qm") Then updateMaterial(programCode, entry.OpenReader())
            Next
        End If
        ' Cleared only after every .qm has parsed, so an XML error there leaves the previous meet
        ' untouched.
        _meet.Clear()
        For Each quizDocument As Xml.XmlDocument In quizDocuments
            Dim quiz As New List(Of cQmQuestion)
            ' One question per Questions element. Each element needs Book, Chapter, Verse,
            ' Question, Answer and VerseText children; a missing one is Nothing, and reading its
            ' InnerText throws.
            For Each node As Xml.XmlNode In quizDocument.SelectNodes("/QuestionSet/Questions")
                quiz.Add(New cQmQuestion(node("Book").InnerText, node("Chapter").InnerText, node("Verse").InnerText,
                                         node("Question").InnerText, node("Answer").InnerText, node("VerseText").InnerText,
                                         materialQuestion(node("Book").InnerText, node("Chapter").InnerText, node("Verse").InnerText, node("Question").InnerText)))
            Next
            _meet.Add(quiz)
        Next
    End Sub

    ''' <summary>
    ''' The current material's question at that reference with that text, or Nothing.
    ''' </summary>
    Private Function materialQuestion(ByVal bookName As String, ByVal chapterName As String, ByVal verseName As String, ByVal questionText As String) As Global.Material.cQuestion
        ' Every level is checked with contains before it is indexed, so a miss at any level
        ' returns Nothing instead of throwing. The question must match on its exact text.
        If material Is Nothing OrElse Not material.contains(bookName) Then Return Nothing
        Dim book As Global.Material.cBook = material.book(bookName)
        If Not book.contains(chapterName) Then Return Nothing
        If Not book.chapter(chapterName).contains(verseName) Then Return Nothing
        Dim verse As Global.Material.cVerse = book.chapter(chapterName).verse(verseName)
        If Not verse.contains(questionText) Then Return Nothing
        Return verse.question(questionText)
    End Function

    ''' <summary>
    ''' A practice meet of one quiz from the current material's verses saved as new material.
    ''' </summary>
    Private Sub loadPractice(ByVal quotesOnly As Boolean)
        If material Is Nothing Then
            MsgBox("You must first update question sets from the IXROVIO website.", MsgBoxStyle.Information, "No question set")
            Exit Sub
        End If
        ' Saved keys have the form code|rest. For program ABC, "ABC|xyz" gives "xyz"; the last
        ' match wins, and no match leaves "".
        Dim keys As String = ""
        If My.Settings.generateNewMaterialKeys IsNot Nothing Then
            For Each key As String In My.Settings.generateNewMaterialKeys
                If key.StartsWith(material.program.code & "|") Then keys = key.Substring(material.program.code.Length + 1)
            Next
        End If
        ' Creates a generator only when the material has none, so an existing one is reused.
        If material.rnd Is Nothing Then material.rnd = New Random
        Dim practice As New cQuizMeet(material, keys, quotesOnly)
        _meet.Clear()
        For Each quiz As cQuiz In practice.quizzes
            Dim qmQuiz As New List(Of cQmQuestion)
            For Each question As Global.Material.cQuestion In quiz.questions
                Dim verse As Global.Material.cVerse = question.verse
                ' Reference and texts are read back through the question's verse, chapter and
                ' book, and the material question itself is kept as the link.
                qmQuiz.Add(New cQmQuestion(verse.chapter.book.name, verse.chapter.name, verse.name, question.text, question.answer, verse.text, question))
            Next
            _meet.Add(qmQuiz)
        Next
        showQuestion(0, 0)
    End Sub

    Private Function currentQuestion() As cQmQuestion
        ' Either index at -1 means nothing is shown, so this guards the indexing below.
        If _quizIndex < 0 OrElse _questionIndex < 0 Then Return Nothing
        Return _meet(_quizIndex)(_questionIndex)
    End Function

    ''' <summary>
    ''' Shows a question of the meet; numbers out of range fall back to the first.
    ''' </summary>
    Private Sub showQuestion(ByVal quizIndex As Integer, ByVal questionIndex As Integer)
        ' A quiz out of range falls back to 0. With two quizzes of 10 questions, (5, 3) shows quiz
        ' 0, question 3, and (1, 12) shows quiz 1, question 0.
        If quizIndex < 0 OrElse quizIndex >= _meet.Count Then quizIndex = 0
        ' An empty meet or an empty quiz clears all three boxes and resets both indices, without
        ' touching the chooser or the saved position.
        If _meet.Count = 0 OrElse _meet(quizIndex).Count = 0 Then
            _quizIndex = -1
            _questionIndex = -1
            rtbQuestion.Clear()
            rtbAnswer.Clear()
            rtbVerse.Clear()
            Exit Sub
        End If
        If questionIndex < 0 OrElse questionIndex >= _meet(quizIndex).Count Then questionIndex = 0
        _quizIndex = quizIndex
        _questionIndex = questionIndex
        ' Rebuilt only when the count differs. Item i-1 reads "Quiz i", so the chooser's index
        ' equals the quiz index.
        If cboQuiz.Items.Count <> _meet.Count Then
            cboQuiz.Items.Clear()
            For i As Integer = 1 To _meet.Count
                cboQuiz.Items.Add("Quiz " & i)
            Next
        End If
        ' The chooser and the number follow the question without moving it again.
        _showing = True
        cboQuiz.SelectedIndex = quizIndex
        ' The box is one-based. Lowering Maximum can itself change Value, and _showing covers that
        ' change too.
        numQuestion.Maximum = _meet(quizIndex).Count
        numQuestion.Value = questionIndex + 1
        _showing = False
        lblQuestionCount.Text = "of " & _meet(quizIndex).Count
        displayQuestion()
        ' Saved so the next Load can reopen this spot.
        My.Settings.lastQuizNumber = quizIndex
        My.Settings.lastQuestionNumber = questionIndex.ToString
    End Sub

    Private Sub displayQuestion()
        Dim question As cQmQuestion = currentQuestion()
        ' Nothing is drawn when no question is shown, so the boxes keep what they had.
        If question Is Nothing Then Exit Sub
        ' The question's read and bad flags go to the builder along with both the normal and the
        ' alternate colours.
        rtbQuestion.Rtf = buildQuestionRtf(question.reference(omitBookName), question.questionText, stripAndSplitText(question.verseText, True),
                                           My.Settings.questionColor, My.Settings.questionInformationColor,
                                           My.Settings.alternateQuestionColor, My.Settings.alternateQuestionInformationColor,
                                           My.Settings.questionFont, My.Settings.underlineQuestionWords, question.wasRead, question.isBad)
        rtbAnswer.Rtf = buildAnswerRtf(question.answerText, My.Settings.answerColor, My.Settings.answerInformationColor, My.Settings.answerFont)
        rtbVerse.Font = My.Settings.verseFont
        rtbVerse.ForeColor = My.Settings.verseColor
        ' The verse box is plain text, styled only by its font and colour settings.
        rtbVerse.Text = question.verseText
    End Sub

    ''' <summary>
    ''' Moving on from a question marks it read.
    ''' </summary>
    Private Sub moveTo(ByVal quizIndex As Integer, ByVal questionIndex As Integer)
        ' Re-selecting the same question does nothing, so it isn't marked read.
        If quizIndex = _quizIndex AndAlso questionIndex = _questionIndex Then Exit Sub
        ' The question being left is marked read before the next one is shown.
        If currentQuestion() IsNot Nothing Then currentQuestion().setRead()
        showQuestion(quizIndex, questionIndex)
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        ' Stops at the first question and never crosses into the previous quiz.
        If _questionIndex > 0 Then moveTo(_quizIndex, _questionIndex - 1)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' The index check comes first so that _meet is never indexed at -1. Moving stops at the
        ' last question of the current quiz.
        If _quizIndex >= 0 AndAlso _questionIndex < _meet(_quizIndex).Count - 1 Then moveTo(_quizIndex, _questionIndex + 1)
    End Sub

    Private Sub numQuestion_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles numQuestion.ValueChanged
        ' The box is one-based, so value 1 is question index 0.
        If Not _showing AndAlso _quizIndex >= 0 Then moveTo(_quizIndex, CInt(numQuestion.Value) - 1)
    End Sub

    Private Sub cboQuiz_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboQuiz.SelectedIndexChanged
        ' Picking a quiz always starts at its first question.
        If Not _showing AndAlso _quizIndex >= 0 Then moveTo(cboQuiz.SelectedIndex, 0)
    End Sub

    Private Sub btnBadQuestion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBadQuestion.Click
        Dim question As cQmQuestion = currentQuestion()
        If question Is Nothing Then Exit Sub
        ' The notes may be empty; the question is logged either way.
        Dim notes As String = InputBox("What is wrong with this question?", "Bad question")
        Dim questionSetName As String = ""
        ' The log records the current material's revision, or "" when no material is loaded.
        If material IsNot Nothing Then questionSetName = material.currentRevision.ToString
        cDbBadQuestion.insert(questionSetName, question, notes)
        ' Redrawn so the view picks up the new bad flag.
        question.setBad()
        displayQuestion()
    End Sub

#End Region

#Region "Menus"

    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        Using ofd As New OpenFileDialog()
            ofd.Filter = "Quizmeets (*.zip)|*.zip"
            ' The dialog starts in the quizzes folder beside the executable.
            ofd.InitialDirectory = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "quizzes")
            ofd.Title = "Open quizmeet..."
            If ofd.ShowDialog() <> DialogResult.OK Then Return
            Try
                ' On failure the message is shown, and the meet loaded before may still be in
                ' place.
                openQuizmeet(ofd.FileName)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Can't open the quizmeet")
            End Try
        End Using
    End Sub

    Private Sub mnuFileImportSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileImportSettings.Click
        ' After importing, everything the form copied from the settings is applied again: the
        ' caption, the pad wiring, the team lists and the question styling.
        importSettings("")
        lblJumpWinnerCaption.Text = My.Settings.jumpWinnerLabel
        reInit()
        setTeamInfo()
        displayQuestion()
    End Sub

    Private Sub mnuFileExportSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExportSettings.Click
        exportSettings()
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        Me.Close()
    End Sub

    Private Sub mnuToolsGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsGenerate.Click
        Using frm As New frmGenerate(Me)
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub mnuToolsUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsUpdate.Click
        Using frm As New frmUpdate
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub mnuToolsPracticeQuiz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsPracticeQuiz.Click
        loadPractice(False)
    End Sub

    Private Sub mnuToolsPracticeQuotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsPracticeQuotes.Click
        loadPractice(True)
    End Sub

    Private Sub mnuToolsSeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsSeat.Click
        Using frm As New frmSeat(Me)
            frm.ShowDialog()
        End Using
        ' Applies any string settings the seat dialog changed.
        reInit()
    End Sub

    Private Sub mnuToolsImportTeams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsImportTeams.Click
        Using ofd As New OpenFileDialog()
            ofd.Filter = "Text files (*.txt)|*.txt|All files (*.*)|*.*"
            ofd.Title = "Import teams..."
            ' Cancel leaves the Sub, so the team lists aren't refreshed.
            If ofd.ShowDialog() <> DialogResult.OK Then Return
            cDbTeam.load(ofd.FileName)
        End Using
        setTeamInfo()
    End Sub

    Private Sub mnuToolsBadQuestions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsBadQuestions.Click
        Using frm As New frmBadQuestions
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub mnuToolsSaveBadQuestions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsSaveBadQuestions.Click
        Try
            Dim saved As Integer = 0
            ' Each root path counts as one drive saved. An exception stops the remaining drives
            ' and reports only its message, not the count.
            For Each roots As List(Of String) In GetThumbRoots()
                For Each root As String In roots
                    cDb.badQuestionSaveToZipRoot(root)
                    saved += 1
                Next
            Next
            MsgBox("Bad questions saved to " & saved & " flash drive(s).", MsgBoxStyle.Information, "Save bad questions")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Can't save bad questions to flash drives")
        End Try
    End Sub

#End Region

End Class
