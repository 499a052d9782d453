' Lets the user choose a quiz program, a question-set revision, quiz and question counts, new and
' old material, and a new/old split, then builds a quiz meet from those choices. Choosing a
' program fills the revision list. Choosing a revision builds a cMaterial and fills two mirrored
' trees, new (tvNew) and old (tvOld), whose checks, expansion and scrolling are kept in step
' through the shared _syncInProcess flag and a polling timer. Every change runs
' materialCodeUpdate, which checks any typed material or quiz code against the current choices and
' enables Generate only when they agree and every list has a selection. Generate saves the
' settings, seeds a Random, builds a cQuizMeet, writes each quiz as XML into a zip under the
' quizzes folder, and hands the zip to frmQuizMaster.
Imports System.Collections.Specialized
Imports Material

Public Class frmGenerate

    ''' <summary>
    ''' Restores the last-used list selections from My.Settings. Each assignment raises that list's
    ''' SelectedIndexChanged handler, which can cascade into revision loading and tree building.
    ''' _qmForm is still Nothing during that cascade, so every materialCodeUpdate reached here
    ''' returns at once.
    ''' </summary>
    Public Sub New(ByRef qmForm As frmQuizMaster)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If ddlProgram.Items.Count = 0 Then
            For Each program As cProgram In cPrograms.programs
                ddlProgram.Items.Add(program)
            Next
        End If
        Application.DoEvents()
        Try
            ' A saved index that is out of range throws; the exception is swallowed and the list
            ' keeps its current selection.
            ddlProgram.SelectedIndex = My.Settings.generateProgram
        Catch ex As Exception

        End Try
        Try
            ddlQuizzesPerMeet.SelectedIndex = My.Settings.generateQuizzesPerMeet
        Catch ex As Exception

        End Try
        Try
            ddlQuestionsPerQuiz.SelectedIndex = My.Settings.generateQuestionsPerQuiz
        Catch ex As Exception

        End Try
        Try
            ddlNewPercentage.SelectedIndex = My.Settings.generateNewPercentage
        Catch ex As Exception

        End Try
        Try
            ddlOldPercentage.SelectedIndex = My.Settings.generateOldPercentage
        Catch ex As Exception

        End Try
        ' The computed material code is shown only while a debugger is attached.
        lblMaterialCode.Visible = System.Diagnostics.Debugger.IsAttached
        ' Assigned last, so materialCodeUpdate stays inert until every restored selection has been
        ' applied.
        _qmForm = qmForm
    End Sub

    Private Sub frmGenerate_Closing(ByVal sender As Object, ByVal e As  _
      System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Stops the scroll-sync timer so no tick runs while the form is closing.
        tmrSync.Enabled = False
    End Sub

    ''' <summary>
    ''' Shared: holds the material for the selected program and revision, and btnGenerate_Click and
    ''' renderQuizMeetAsSeatControllerDoc read it.
    ''' </summary>
    Private Shared _material As cMaterial = Nothing
    ''' <summary>
    ''' The quiz meet built by the last Generate, which renderQuizMeetAsSeatControllerDoc reads one
    ''' quiz at a time.
    ''' </summary>
    Private Shared _quizMeet As cQuizMeet = Nothing
    Private _qmForm As frmQuizMaster
    ''' <summary>
    ''' Receives one quiz's XML at a time. The generate loop clears it after each zip entry, because
    ''' the render method only appends.
    ''' </summary>
    Private _sb As New System.Text.StringBuilder
    ''' <summary>
    ''' Re-entrancy guard shared by the tree handlers and the timer. It starts True, so all of them
    ''' do nothing until tvOld_tvNew_populate first finishes and sets it False.
    ''' </summary>
    Private Shared _syncInProcess As Boolean = True

    Private Sub ddlProgram_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ddlProgram.SelectedIndexChanged
        ' Clears both trees first; they are rebuilt only once the revision selection below creates
        ' a new cMaterial.
        tvNew.Nodes.Clear()
        tvOld.Nodes.Clear()
        materialCodeUpdate()
        ddlRevision_populate()
    End Sub

    Private Sub ddlRevision_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ddlRevision.SelectedIndexChanged
        ' Each revision change replaces the shared material, and the trees are rebuilt from the
        ' new material's books.
        _material = New cMaterial(DirectCast(ddlProgram.SelectedItem, cProgram), DirectCast(ddlRevision.SelectedItem, cRevision))
        tvOld_tvNew_populate()
        materialCodeUpdate()
    End Sub

    Private Sub ddlQuizzesPerMeet_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ddlQuizzesPerMeet.SelectedIndexChanged
        materialCodeUpdate()
    End Sub

    Private Sub ddlQuestionsPerQuiz_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ddlQuestionsPerQuiz.SelectedIndexChanged
        materialCodeUpdate()
    End Sub

    Private Sub tvOld_AfterCheck(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvOld.AfterCheck
        ' Setting the flag stops the other tree's AfterCheck, raised by the uncheck below, from
        ' running its own sync and code update.
        If _syncInProcess Then Exit Sub
        _syncInProcess = True
        ' Node Name is set to FullPath when the trees are built, and both trees use the same node
        ' texts, so Find with this path locates the twin node. Checking an item here unchecks it
        ' in tvNew, so an item is never checked in both lists; unchecking leaves tvNew alone.
        Dim newNodes As TreeNode() = tvNew.Nodes.Find(e.Node.FullPath, True)
        If e.Node.Checked Then
            If newNodes.Count > 0 Then
                newNodes(0).Checked = False
            End If
        End If
        materialCodeUpdate()
        _syncInProcess = False
    End Sub

    Private Sub tvOld_AfterCollapse(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvOld.AfterCollapse
        ' Mirrors a collapse onto the matching tvNew node. The flag stops that node's own
        ' AfterCollapse from echoing back.
        If _syncInProcess Then Exit Sub
        _syncInProcess = True
        Dim newNodes As TreeNode() = tvNew.Nodes.Find(e.Node.FullPath, True)
        If newNodes.Count > 0 Then
            newNodes(0).Collapse()
        End If
        _syncInProcess = False
    End Sub

    Private Sub tvOld_AfterExpand(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvOld.AfterExpand
        ' Mirrors an expand onto the matching tvNew node, guarded the same way as the collapse
        ' handler.
        If _syncInProcess Then Exit Sub
        _syncInProcess = True
        Dim newNodes As TreeNode() = tvNew.Nodes.Find(e.Node.FullPath, True)
        If newNodes.Count > 0 Then
            newNodes(0).Expand()
        End If
        _syncInProcess = False
    End Sub

    ''' <summary>
    ''' Counterpart of tvOld_AfterCheck: checking an item in the new list unchecks its twin in the
    ''' old list.
    ''' </summary>
    Private Sub tvNew_AfterCheck(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvNew.AfterCheck
        If _syncInProcess Then Exit Sub
        _syncInProcess = True
        If e.Node.Checked Then
            Dim oldNodes As TreeNode() = tvOld.Nodes.Find(e.Node.FullPath, True)
            If oldNodes.Count > 0 Then
                oldNodes(0).Checked = False
            End If
        End If
        materialCodeUpdate()
        _syncInProcess = False
    End Sub

    Private Sub tvNew_AfterCollapse(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvNew.AfterCollapse
        ' Mirrors a collapse onto the matching tvOld node.
        If _syncInProcess Then Exit Sub
        _syncInProcess = True
        Dim oldNodes As TreeNode() = tvOld.Nodes.Find(e.Node.FullPath, True)
        If oldNodes.Count > 0 Then
            oldNodes(0).Collapse()
        End If
        _syncInProcess = False
    End Sub

    Private Sub tvNew_AfterExpand(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvNew.AfterExpand
        ' Mirrors an expand onto the matching tvOld node.
        If _syncInProcess Then Exit Sub
        _syncInProcess = True
        Dim oldNodes As TreeNode() = tvOld.Nodes.Find(e.Node.FullPath, True)
        If oldNodes.Count > 0 Then
            oldNodes(0).Expand()
        End If
        _syncInProcess = False
    End Sub

    Private Sub ddlRevision_populate()
        ''   ...get an ordered list of questionset file's DateTimes
        Dim orderedRevisions As SortedList(Of DateTime, cRevision) = cMaterial.revisions("material" & ddlProgram.Items(ddlProgram.SelectedIndex).materialSuffix & ".*.xml", "./resources")
        ddlRevision.Items.Clear()
        ''   ...add items in descending date order
        For x As Integer = orderedRevisions.Count - 1 To 0 Step -1
            Dim revision As cRevision = orderedRevisions(orderedRevisions.Keys(x))
            ddlRevision.Items.Add(revision)
        Next
        ' With no revision files, Generate is disabled here. The selection below then throws and
        ' is ignored, so no material is built.
        If ddlRevision.Items.Count = 0 Then
            btnGenerate.Enabled = False
        End If
        Try
            ' Selecting index 0 raises ddlRevision_SelectedIndexChanged, which builds the material
            ' and fills the trees.
            ddlRevision.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tvOld_tvNew_populate()
        ' The flag is held True for the whole rebuild, so the check and expand events raised while
        ' nodes are added and restored do not sync or recompute the code.
        _syncInProcess = True
        tvNew.BeginUpdate()
        tvOld.BeginUpdate()
        tvNew.Nodes.Clear()
        tvOld.Nodes.Clear()
        ' Saved selections are StringCollections with one entry per program, shaped as program
        ' code, a pipe, then comma-terminated keys. Only the first entry whose prefix matches this
        ' program is used; if none matches, the options stay empty and nothing is pre-checked.
        Dim newKey As StringCollection = My.Settings.generateNewMaterialKeys
        Dim oldKey As StringCollection = My.Settings.generateOldMaterialKeys
        Dim newOptions As String = ""
        Dim oldOptions As String = ""
        If Not IsNothing(newKey) Then
            For Each key As String In newKey
                If key.StartsWith(_material.program.code & "|") Then
                    newOptions = key
                    Exit For
                End If
            Next
        End If
        If Not IsNothing(oldKey) Then
            For Each key As String In oldKey
                If key.StartsWith(_material.program.code & "|") Then
                    oldOptions = key
                    Exit For
                End If
            Next
        End If
        For Each book As cBook In _material.books
            ' Nodes.Add stores book.key as the Name, but the Name is then replaced by FullPath so
            ' the two trees can be matched by path. The key itself is kept in Tag for
            ' selectedMaterial.
            Dim newNodeBook As TreeNode = tvNew.Nodes.Add(book.key, book.name)
            newNodeBook.Name = newNodeBook.FullPath
            newNodeBook.Tag = book.key
            Dim oldNodeBook As TreeNode = tvOld.Nodes.Add(book.key, book.name)
            oldNodeBook.Name = oldNodeBook.FullPath
            oldNodeBook.Tag = book.key
            For Each chapter As cChapter In book.chapters
                Dim newNodeChapter As TreeNode = newNodeBook.Nodes.Add(chapter.key, "ch. " & chapter.name)
                newNodeChapter.Name = newNodeChapter.FullPath
                newNodeChapter.Tag = chapter.key
                newNodeChapter.Collapse()
                Dim oldNodeChapter As TreeNode = oldNodeBook.Nodes.Add(chapter.key, "ch. " & chapter.name)
                oldNodeChapter.Name = oldNodeChapter.FullPath
                oldNodeChapter.Tag = chapter.key
                oldNodeChapter.Collapse()
                ' Verse nodes exist only when the program allows per-verse selection. Otherwise
                ' chapters are the leaves and carry the selectable keys.
                If _material.program.allowPerVerseMaterialSelection Then
                    For Each verse As cVerse In chapter.verses
                        Dim oldNodeVerse As TreeNode = oldNodeChapter.Nodes.Add(verse.key, "vs. " & verse.name)
                        oldNodeVerse.Name = oldNodeVerse.FullPath
                        oldNodeVerse.Tag = verse.key
                        ' A verse starts checked when its key plus a trailing comma appears in the
                        ' saved string. Only verse nodes have a checked state restored.
                        oldNodeVerse.Checked = oldOptions.Contains(verse.key & ",")
                        Dim newNodeVerse As TreeNode = newNodeChapter.Nodes.Add(verse.key, "vs. " & verse.name)
                        newNodeVerse.Name = newNodeVerse.FullPath
                        newNodeVerse.Tag = verse.key
                        newNodeVerse.Checked = newOptions.Contains(verse.key & ",")
                    Next
                End If
            Next
            ' Books are expanded and chapters left collapsed, so the first view shows chapter
            ' lists.
            newNodeBook.Expand()
            oldNodeBook.Expand()
        Next
        tvNew.EndUpdate()
        tvOld.EndUpdate()
        _syncInProcess = False
    End Sub

    Private Sub materialCodeUpdate()
        ' Returns until the constructor has stored _qmForm, so restoring settings never validates
        ' codes partway through.
        If _qmForm Is Nothing Then Exit Sub

        Dim selectedNewMaterial As String = selectedMaterial(tvNew)
        Dim selectedOldMaterial As String = selectedMaterial(tvOld)

        ' The expected code is computed from the revision, quiz count, question count, the two
        ' comma-terminated key lists and the new-material percentage.
        Dim selectedMaterialCode As String = cHashCode.materialCode(selectedRevision, selectedQuizzesPerMeet, selectedQuesiotnsPerQuiz, selectedNewMaterial, selectedOldMaterial, selectedNewMaterialPercentage)
        lblMaterialCode.Text = selectedMaterialCode

        ' Every warning colour and the Generate button are reset first, so each call judges the
        ' current state from scratch.
        lblMaterialSelectionCode.ForeColor = Color.Black
        lblQuestionSetRevision.ForeColor = Color.Black
        lblQuizzesPerMeet.ForeColor = Color.Black
        lblQuestionsPerQuiz.ForeColor = Color.Black
        lblMaterialSelection.ForeColor = Color.Black
        lblQuizCode.ForeColor = Color.Black
        lblCodeWarnings.Visible = False
        btnGenerate.Enabled = True

        ' The masked box shows only its separators when nothing has been typed; in that case no
        ' material code check is made.
        If txtMaterialCode.Text = "    -    -" Then
        Else
            ' Only one problem comes back per call, and its label turns red. The button is
            ' disabled for every outcome except none.
            Select Case cHashCode.materialCodeValidate(selectedMaterialCode, txtMaterialCode.Text)
                Case cHashCode.materialProblem.incomplete
                    lblCodeWarnings.Text = "'Material Code' incomplete"
                    lblMaterialSelectionCode.ForeColor = Color.FromArgb(192, 0, 0)
                    lblCodeWarnings.Visible = True
                    btnGenerate.Enabled = False
                Case cHashCode.materialProblem.invalid
                    lblCodeWarnings.Text = "'Material Code' invalid"
                    lblMaterialSelectionCode.ForeColor = Color.FromArgb(192, 0, 0)
                    lblCodeWarnings.Visible = True
                    btnGenerate.Enabled = False
                Case cHashCode.materialProblem.revision
                    lblCodeWarnings.Text = "'Question set revision' incorrect"
                    lblQuestionSetRevision.ForeColor = Color.FromArgb(192, 0, 0)
                    lblCodeWarnings.Visible = True
                    btnGenerate.Enabled = False
                Case cHashCode.materialProblem.quizzes
                    lblCodeWarnings.Text = "'Quizzes per meet' incorrect"
                    lblQuizzesPerMeet.ForeColor = Color.FromArgb(192, 0, 0)
                    lblCodeWarnings.Visible = True
                    btnGenerate.Enabled = False
                Case cHashCode.materialProblem.questions
                    lblCodeWarnings.Text = "'Questions per quiz' incorrect"
                    lblQuestionsPerQuiz.ForeColor = Color.FromArgb(192, 0, 0)
                    lblCodeWarnings.Visible = True
                    btnGenerate.Enabled = False
                Case cHashCode.materialProblem.material
                    lblCodeWarnings.Text = "'Material selection' or new/old % incorrect"
                    lblMaterialSelection.ForeColor = Color.FromArgb(192, 0, 0)
                    lblCodeWarnings.Visible = True
                    btnGenerate.Enabled = False
                Case cHashCode.materialProblem.none
                    'does nothing
            End Select
        End If
        ' The quiz code is checked on its own form, apart from the selections. If it is also bad,
        ' its warning text replaces any material-code warning shown above.
        If txtQuizCode.Text = "    -" Then
        Else
            Select Case cHashCode.quizCodeValidate(txtQuizCode.Text)
                Case cHashCode.materialProblem.incomplete
                    lblCodeWarnings.Text = "'Quiz Code' incomplete"
                    lblQuizCode.ForeColor = Color.FromArgb(192, 0, 0)
                    lblCodeWarnings.Visible = True
                    btnGenerate.Enabled = False
                Case cHashCode.materialProblem.invalid
                    lblCodeWarnings.Text = "'Quiz Code' invalid"
                    lblQuizCode.ForeColor = Color.FromArgb(192, 0, 0)
                    lblCodeWarnings.Visible = True
                    btnGenerate.Enabled = False
            End Select
        End If

        ' Generate needs a program, a revision and both counts. For the split, one of the two
        ' percentage lists having a selection is enough.
        If ddlProgram.SelectedIndex = -1 Or _
           ddlRevision.SelectedIndex = -1 Or _
           ddlQuizzesPerMeet.SelectedIndex = -1 Or _
           ddlQuestionsPerQuiz.SelectedIndex = -1 Or _
           (ddlNewPercentage.SelectedIndex = -1 And ddlOldPercentage.SelectedIndex = -1) Then
            btnGenerate.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' There is no scroll event to hook, so each tick compares each tree's TopNode with the one
    ''' seen at the last tick and scrolls the other tree to the node with the same path.
    ''' </summary>
    Private Sub tmrSync_Tick(sender As Object, e As System.EventArgs) Handles tmrSync.Tick
        If _syncInProcess Then Exit Sub
        If tvNew.Nodes.Count > 0 And tvOld.Nodes.Count > 0 Then
            ' These Static locals keep their values between ticks and start as Nothing, so the
            ' first tick with nodes treats tvOld as scrolled and aligns tvNew to it.
            Static refNodeOld As TreeNode = Nothing
            Static refNodeNew As TreeNode = Nothing
            ' When both trees moved within one tick, tvOld wins and tvNew follows it.
            If Not tvOld.TopNode Is refNodeOld Then
                _syncInProcess = True
                Dim newNodes As TreeNode() = tvNew.Nodes.Find(tvOld.TopNode.FullPath, True)
                If newNodes.Count > 0 Then
                    tvNew.TopNode = newNodes(0)
                End If
                _syncInProcess = False
            ElseIf Not tvNew.TopNode Is refNodeNew Then
                _syncInProcess = True
                Dim oldNodes As TreeNode() = tvOld.Nodes.Find(tvNew.TopNode.FullPath, True)
                If oldNodes.Count > 0 Then
                    tvOld.TopNode = oldNodes(0)
                End If
                _syncInProcess = False
            End If
            ' Both references are recorded after any alignment, so the tree that was just moved is
            ' not seen as a new scroll at the next tick.
            refNodeOld = tvOld.TopNode
            refNodeNew = tvNew.TopNode
        End If
    End Sub


    ''' <summary>
    ''' Unchecks every node, depth first. Each uncheck raises AfterCheck with the flag False, so
    ''' that handler also recomputes the code; the other tree is untouched, because unchecking never
    ''' propagates.
    ''' </summary>
    Private Sub tvClear(nodeCollection As TreeNodeCollection)
        For Each node As TreeNode In nodeCollection
            node.Checked = False
            tvClear(node.Nodes)
        Next
        ' Also runs once for every node collection visited by the recursion, not only once at the
        ' end.
        materialCodeUpdate()
    End Sub

    Private Sub btnClearNew_Click(sender As System.Object, e As System.EventArgs) Handles btnClearNew.Click
        tvClear(tvNew.Nodes)
    End Sub

    Private Sub btnClearOld_Click(sender As System.Object, e As System.EventArgs) Handles btnClearOld.Click
        tvClear(tvOld.Nodes)
    End Sub

    ''' <summary>
    ''' Keeps the split summing to 100%. Index i means i times 10 percent, so picking 70% new sets
    ''' old to index 3, which is 30%. The other list's handler then assigns the same index back, so
    ''' the pair settles.
    ''' </summary>
    Private Sub ddlNewPercentage_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ddlNewPercentage.SelectedIndexChanged
        Try
            ' An index of -1 gives 11, which throws and is ignored, leaving the old list as it
            ' was.
            ddlOldPercentage.SelectedIndex = 10 - ddlNewPercentage.SelectedIndex
        Catch ex As Exception

        End Try
        materialCodeUpdate()
    End Sub

    ''' <summary>
    ''' Mirror of the new-percentage handler: old index j sets new to 10 minus j.
    ''' </summary>
    Private Sub ddlOldPercentage_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ddlOldPercentage.SelectedIndexChanged
        Try
            ddlNewPercentage.SelectedIndex = 10 - ddlOldPercentage.SelectedIndex
        Catch ex As Exception

        End Try
        materialCodeUpdate()
    End Sub

    ''' <summary>
    ''' Appends, and never clears, one quiz of _quizMeet as an XML question set. quizNumber is
    ''' zero-based and is shown one-based in the header. The caller must clear _sb between quizzes.
    ''' </summary>
    Private Sub renderQuizMeetAsSeatControllerDoc(quizNumber As Integer)
        Dim quiz As cQuiz = _quizMeet.quizzes(quizNumber)

        _sb.Append("<!-- generated by ixrovio-QuizMaster, www.TorneNor.com -->")
        _sb.Append(vbCrLf)
        _sb.Append("<!-- program & " & _material.program.code & " -->")
        _sb.Append(vbCrLf)
        _sb.Append("<!-- material revision " & _material.currentRevision.ToString & " -->")
        _sb.Append(vbCrLf)
        ' The omitBookName marker is written only when the material has exactly one book.
        If _material.books.Count = 1 Then
            _sb.Append("<!-- omitBookName -->")
            _sb.Append(vbCrLf)
        End If
        _sb.Append("<!-- Locally Generated, quiz# " & quizNumber + 1 & " -->")
        _sb.Append(vbCrLf)
        _sb.Append("<!-- created " & DateTime.Now.ToString() & " -->")
        _sb.Append(vbCrLf)
        _sb.Append("<QuestionSet>")
        _sb.Append(vbCrLf)
        For Each question As cQuestion In quiz.questions
            _sb.Append("  <Questions>")
            _sb.Append(vbCrLf)
            _sb.Append("    <Book>")
            ' Book, chapter and verse names are written as they are; the question, answer and
            ' verse text are XML-escaped with SecurityElement.Escape.
            _sb.Append(question.verse.chapter.book.name)
            _sb.Append("</Book>")
            _sb.Append(vbCrLf)
            _sb.Append("    <Chapter>")
            _sb.Append(question.verse.chapter.name)
            _sb.Append("</Chapter>")
            _sb.Append(vbCrLf)
            _sb.Append("    <Verse>")
            _sb.Append(question.verse.name)
            _sb.Append("</Verse>")
            _sb.Append(vbCrLf)
            _sb.Append("    <Question>")
            _sb.Append(Security.SecurityElement.Escape(question.text))
            _sb.Append("</Question>")
            _sb.Append(vbCrLf)
            _sb.Append("    <Answer>")
            _sb.Append(Security.SecurityElement.Escape(question.answer))
            _sb.Append("</Answer>")
            _sb.Append(vbCrLf)
            _sb.Append("    <VerseText>")
            _sb.Append(Security.SecurityElement.Escape(question.verse.text))
            _sb.Append("</VerseText>")
            _sb.Append(vbCrLf)
            _sb.Append("  </Questions>")
            _sb.Append(vbCrLf)
        Next question
        _sb.Append("</QuestionSet>")
        _sb.Append(vbCrLf)

    End Sub

    Private Sub btnGenerate_Click(sender As System.Object, e As System.EventArgs) Handles btnGenerate.Click
        ' _material is Nothing until a revision has been selected, which needs at least one
        ' revision file.
        If _material Is Nothing Then
            MsgBox("You must first update question sets from the IXROVIO website.  In the menu, click Tools > Update Question Sets and follow the instruction", MsgBoxStyle.Information, "You must first update question sets")
            Exit Sub
        End If

        ' Settings are saved before any validation, so the current choices persist even if
        ' generation stops below.
        saveSettings()

        ''' generate questions for meet
        Dim selectedNewMaterial As String = selectedMaterial(tvNew)
        Dim selectedOldMaterial As String = selectedMaterial(tvOld)

        ' selectedMaterial returns a lone comma when nothing is checked, so two commas mean both
        ' lists are empty.
        If String.Compare(selectedNewMaterial, ",") = 0 And String.Compare(selectedOldMaterial, ",") = 0 Then
            MsgBox("You must first select some Old and/or New material.", MsgBoxStyle.Information, "Selct Material")
            Exit Sub
        End If

        ''' determine seed/random number
        Dim seed As Integer
        ' Nine characters means a complete quiz code. Removing the dash leaves eight, and the
        ' first is dropped. For example, a123-4567 becomes a1234567, then 1234567, which is
        ' 19088743 as hex. Seven hex digits always fit a positive Int32.
        If txtQuizCode.Text.Length = 9 Then
            Dim hexCode As String = txtQuizCode.Text.Replace("-", "").Substring(1, 7)
            seed = Convert.ToInt32(hexCode, 16)
        Else
            seed = cHashCode.randomSeed()
        End If
        ' The seed is handed to the material's Random. cHashCode.quizCode(seed) is also written
        ' into the zip file name below.
        _material.rnd = New Random(seed)

        ' The same formulas as selectedQuizzesPerMeet and selectedQuesiotnsPerQuiz: index 0 gives
        ' 1 quiz, and question index 2 gives (2+10)*5 = 60 questions.
        Dim noOfQuizes As Integer = ddlQuizzesPerMeet.SelectedIndex + 1
        Dim noOfQuestions As Integer = (ddlQuestionsPerQuiz.SelectedIndex + 10) * 5
        _material.requestedQuotePercent = _material.program.quotePercent
        ' The last argument is the new-material percentage, so index 8 passes 80.
        _quizMeet = New cQuizMeet(_material, noOfQuizes, noOfQuestions, selectedNewMaterial, selectedOldMaterial, ddlNewPercentage.SelectedIndex * 10)

        ''' output quiz meet to zip (to memory stream)
        Dim ms As New System.IO.MemoryStream
        ' The zip is built in memory with Ionic.Zip. The same bytes are then both written to disk
        ' and passed to the quiz master form.
        Using sqz As New Ionic.Zip.ZipFile
            Dim zipEntryNameBase As String = "Quiz "
            ' Entry names carry only the codes that were typed, skipping any box still at its
            ' blank mask.
            If txtMaterialCode.Text <> "    -    -" Then
                zipEntryNameBase = zipEntryNameBase & txtMaterialCode.Text & " "
            End If
            If txtQuizCode.Text <> "    -" Then
                zipEntryNameBase = zipEntryNameBase & txtQuizCode.Text & " "
            End If
            zipEntryNameBase = zipEntryNameBase & "- "
            For quizNumber As Integer = 0 To noOfQuizes - 1
                renderQuizMeetAsSeatControllerDoc(quizNumber)
                Dim sb2 As New System.Text.StringBuilder
                sb2.Append(zipEntryNameBase)
                ' With ten or more quizzes, numbers 1 to 9 get a leading space so all names have
                ' equal width. Quiz 3 of 12 ends in " 3.qm", beside "12.qm".
                If noOfQuizes > 9 Then
                    If quizNumber + 1 < 10 Then
                        sb2.Append(" ")
                    End If
                End If
                sb2.Append(quizNumber + 1)
                sb2.Append(".qm")
                ' The entry is added from _sb's current text, which is then cleared so the next
                ' render starts empty.
                sqz.AddEntry(sb2.ToString, _sb.ToString, System.Text.Encoding.UTF8)
                ' Makes sure the quizzes folder beside the executable exists before the zip is
                ' written into it.
                Dim quizzesFolder As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "quizzes")
                System.IO.Directory.CreateDirectory(quizzesFolder)
                _sb.Clear()
            Next
            ' The revision's material XML is stored in the zip under the revision file's own name.
            sqz.AddEntry(IO.Path.GetFileName(_material.currentRevision.filePath), _material.materialXml, System.Text.Encoding.UTF8)
            sqz.Save(ms)

            Dim newMaterial As String = selectedMaterial(tvNew)
            Dim oldMaterial As String = selectedMaterial(tvOld)
            Dim selectedMaterialCode As String = cHashCode.materialCode(selectedRevision, selectedQuizzesPerMeet, selectedQuesiotnsPerQuiz, newMaterial, oldMaterial, selectedNewMaterialPercentage)
            ' The file name joins a sortable timestamp, the material code recomputed from the
            ' current selections, and the quiz code for the seed actually used.
            Dim generatedZipPathFilename As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "quizzes", DateTime.Now.ToString("yyyy.MM.dd HH.mm.ss") & " " & selectedMaterialCode & " " & cHashCode.quizCode(seed) & ".zip")
            Dim bw As IO.BinaryWriter = New IO.BinaryWriter(IO.File.Open(generatedZipPathFilename, IO.FileMode.Create))
            bw.Write(ms.ToArray())
            bw.Close()
            ' make quizmeet code easily available in case file has issues
            My.Settings.lastGeneratedQuizmeetFilename = generatedZipPathFilename
            My.Settings.Save()
        End Using

        ''' load generated quizmeet
        ms.Seek(0, IO.SeekOrigin.Begin)
        ' The form stays open when loading reports failure.
        If _qmForm.loadGeneratedZip(_material, ms) Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' With a blank mask the caret goes to the start, so typing fills the code from its first
    ''' position.
    ''' </summary>
    Private Sub txtMaterialCode_Click(sender As Object, e As System.EventArgs) Handles txtMaterialCode.Click
        If txtMaterialCode.Text = "    -    -" Then
            txtMaterialCode.Select(0, 0)
        End If
    End Sub

    Private Sub txtMaterialCode_GotFocus(sender As Object, e As System.EventArgs) Handles txtMaterialCode.GotFocus
        If txtMaterialCode.Text = "    -    -" Then
            txtMaterialCode.Select(0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Upper-case hex letters are turned into lower case as they are typed, so the code is always
    ''' entered in lower case.
    ''' </summary>
    Private Sub txtMaterialCode_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaterialCode.KeyPress
        If "ABCDEF".Contains(e.KeyChar) Then
            e.KeyChar = Char.ToLower(e.KeyChar)
        End If
    End Sub

    Private Sub txtMaterialCode_TextChanged(sender As Object, e As System.EventArgs) Handles txtMaterialCode.TextChanged
        materialCodeUpdate()
    End Sub

    Private Sub txtQuizCode_Click(sender As Object, e As System.EventArgs) Handles txtQuizCode.Click
        If txtQuizCode.Text = "    -" Then
            txtQuizCode.Select(0, 0)
        End If
    End Sub

    Private Sub txtQuizCode_GotFocus(sender As Object, e As System.EventArgs) Handles txtQuizCode.GotFocus
        If txtQuizCode.Text = "    -" Then
            txtQuizCode.Select(0, 0)
        End If
    End Sub

    Private Sub txtQuizCode_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuizCode.KeyPress
        If "ABCDEF".Contains(e.KeyChar) Then
            e.KeyChar = Char.ToLower(e.KeyChar)
        End If
    End Sub

    Private Sub txtQuizCode_TextChanged(sender As Object, e As System.EventArgs) Handles txtQuizCode.TextChanged
        materialCodeUpdate()
    End Sub

    ''' <summary>
    ''' Settings are saved only when material exists, because saveSettings reads
    ''' _material.program.code.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        If _material IsNot Nothing Then
            saveSettings()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the program code, or an empty string when no program is selected.
    ''' </summary>
    Private Function selectedProgram() As String
        Dim program As cProgram = CType(ddlProgram.SelectedItem, cProgram)
        If program Is Nothing Then
            Return ""
        End If
        Return program.code
    End Function

    Private Function selectedRevision() As cRevision
        Return CType(ddlRevision.SelectedItem, cRevision)
    End Function

    ''' <summary>
    ''' The list index is zero-based, so index n means n+1 quizzes.
    ''' </summary>
    Private Function selectedQuizzesPerMeet() As Integer
        selectedQuizzesPerMeet = ddlQuizzesPerMeet.SelectedIndex + 1
    End Function

    ''' <summary>
    ''' Index n means (n+10)*5 questions: 50, 55, 60, and so on.
    ''' </summary>
    Private Function selectedQuesiotnsPerQuiz() As Integer
        selectedQuesiotnsPerQuiz = (ddlQuestionsPerQuiz.SelectedIndex + 10) * 5
    End Function

    ''' <summary>
    ''' Only checked leaf nodes add their Tag. A checked book or chapter that has children adds
    ''' nothing itself; the recursion still visits its children.
    ''' </summary>
    Private Sub selectedMaterial_recurse(ByRef sb As System.Text.StringBuilder, ByVal nodes As TreeNodeCollection)
        For Each node As TreeNode In nodes
            If node.Nodes.Count = 0 Then
                If node.Checked Then
                    sb.Append(node.Tag)
                    sb.Append(",")
                End If
            End If
            selectedMaterial_recurse(sb, node.Nodes)
        Next
    End Sub

    ''' <summary>
    ''' Returns comma-terminated keys for the checked leaves of the given tree, or a lone comma when
    ''' none are checked. This is the form cHashCode.materialCode, cQuizMeet and the saved settings
    ''' use.
    ''' </summary>
    Private Function selectedMaterial(ByRef tv As TreeView) As String
        Dim selectedMaterial_sb As New System.Text.StringBuilder
        If _material Is Nothing Then
            Return ""
        Else
            selectedMaterial_recurse(selectedMaterial_sb, tv.Nodes)
            ''' expand selected chapters into their verses
            If Not _material.program.allowPerVerseMaterialSelection Then
                Dim selectedMaterial_Temp As String = selectedMaterial_sb.ToString
                selectedMaterial_sb.Clear()
                For Each book As cBook In _material.books
                    For Each chapter As cChapter In book.chapters
                        If selectedMaterial_Temp.Contains(chapter.key & ",") Then
                            For Each verse As cVerse In chapter.verses
                                selectedMaterial_sb.Append(verse.key)
                                selectedMaterial_sb.Append(",")
                            Next verse
                        End If
                    Next chapter
                Next book
            End If
            If selectedMaterial_sb.Length = 0 Then
                selectedMaterial_sb.Append(",")
            End If
            Return selectedMaterial_sb.ToString
        End If
    End Function

    ''' <summary>
    ''' Index i means i*10 percent new material, for example index 8 gives 80.
    ''' </summary>
    Private Function selectedNewMaterialPercentage() As Double
        selectedNewMaterialPercentage = ddlNewPercentage.SelectedIndex * 10
    End Function

    ''' <summary>
    ''' Hover swap for every info button; leaving the button restores the plain image.
    ''' </summary>
    Private Sub btnInfo_x_mouseEnter(sender As System.Object, e As System.EventArgs) Handles btnInfo_program.MouseEnter, btnInfo_revision.MouseEnter, btnInfo_quizzes.MouseEnter, btnInfo_questions.MouseEnter, btnInfo_material.MouseEnter, btnInfo_materialCode.MouseEnter, btnInfo_quizCode.MouseEnter, btnInfo_generate.MouseEnter
        Dim btnInfo As Button = CType(sender, Button)
        btnInfo.Image = My.Resources.informationHover
    End Sub

    Private Sub btnInfo_x_mouseLeave(sender As System.Object, e As System.EventArgs) Handles btnInfo_program.MouseLeave, btnInfo_revision.MouseLeave, btnInfo_quizzes.MouseLeave, btnInfo_questions.MouseLeave, btnInfo_material.MouseLeave, btnInfo_materialCode.MouseLeave, btnInfo_quizCode.MouseLeave, btnInfo_generate.MouseLeave
        Dim btnInfo As Button = CType(sender, Button)
        btnInfo.Image = My.Resources.information
    End Sub

    ''' <summary>
    ''' Saves the list indices and, for the current program only, the new and old selections.
    ''' Entries for other programs stay in the collections, so each program keeps its own last
    ''' selection.
    ''' </summary>
    Private Sub saveSettings()
        My.Settings.generateProgram = ddlProgram.SelectedIndex
        My.Settings.generateQuizzesPerMeet = ddlQuizzesPerMeet.SelectedIndex
        My.Settings.generateQuestionsPerQuiz = ddlQuestionsPerQuiz.SelectedIndex
        My.Settings.generateNewPercentage = ddlNewPercentage.SelectedIndex
        My.Settings.generateOldPercentage = ddlOldPercentage.SelectedIndex
        Dim newMaterial As String = selectedMaterial(tvNew)
        Dim oldMaterial As String = selectedMaterial(tvOld)
        Dim newKey As StringCollection = My.Settings.generateNewMaterialKeys
        If IsNothing(newKey) Then
            newKey = New StringCollection
        Else
            ' At most one existing entry for this program is removed. Exit For right after Remove
            ' stops the enumeration before the changed collection is read again.
            For Each key As String In newKey
                If key.StartsWith(_material.program.code & "|") Then
                    newKey.Remove(key)
                    Exit For
                End If
            Next
        End If
        ' Stored as program code, a pipe, then the comma-terminated keys. tvOld_tvNew_populate
        ' finds the entry by that prefix.
        newKey.Add(_material.program.code & "|" & newMaterial)
        My.Settings.generateNewMaterialKeys = newKey
        Dim oldKey As StringCollection = My.Settings.generateOldMaterialKeys
        If IsNothing(oldKey) Then
            oldKey = New StringCollection
        Else
            For Each key As String In oldKey
                If key.StartsWith(_material.program.code & "|") Then
                    oldKey.Remove(key)
                    Exit For
                End If
            Next
        End If
        oldKey.Add(_material.program.code & "|" & oldMaterial)
        My.Settings.generateOldMaterialKeys = oldKey
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Each info button moves focus to the program list and then shows a fixed help message.
    ''' </summary>
    Private Sub btnInfo_program_Click(sender As System.Object, e As System.EventArgs) Handles btnInfo_program.Click
        ddlProgram.Focus()
        MsgBox("Defaulted to 'Varsity quizzing (ages 11-19)', this entry specifies which quizzing program's material and rules will be used to generate quizmeet question sets.", MsgBoxStyle.Information, "Quiz program")
    End Sub

    Private Sub btnInfo_revision_Click(sender As System.Object, e As System.EventArgs) Handles btnInfo_revision.Click
        ddlProgram.Focus()
        MsgBox("Defaulted to the latest FENVAZO question set, this selection specifies which FENVAZO question set revision is used to generate the quizmeet.", MsgBoxStyle.Information, "Question set revision")
    End Sub

    Private Sub btnInfo_quizzes_Click(sender As System.Object, e As System.EventArgs) Handles btnInfo_quizzes.Click
        ddlProgram.Focus()
        MsgBox("This selection specifies how many quizzes will comprise the produced quizmeet question set." & vbCrLf & vbCrLf & "Note that the same question will never appear twice within the quizzes Of a Single quizmeet question Set but can, And very likely will, appear more than once in the question sets of different quizmeets.", MsgBoxStyle.Information, "Quizes per meet")
    End Sub

    Private Sub btnInfo_questions_Click(sender As System.Object, e As System.EventArgs) Handles btnInfo_questions.Click
        ddlProgram.Focus()
        MsgBox("This selection specifies how many questions will comprise each quiz in the produced quizmeet question set.", MsgBoxStyle.Information, "Questions per quiz")
    End Sub

    ''' <summary>
    ''' The message text lists what a typed material code forces to match, which is the same set of
    ''' values checked in materialCodeUpdate.
    ''' </summary>
    Private Sub btnInfo_materialCode_Click(sender As System.Object, e As System.EventArgs) Handles btnInfo_materialCode.Click
        ddlProgram.Focus()
        MsgBox("If entered into ixrovio-FenvaZo while generating a quizmeet, it requires that Material selection match that of the online generated quizmeet from which the code was harvested.  The Material code ensure that..." & vbCrLf & vbCrLf & _
               "   • The correct Question set revision is selected" & vbCrLf & _
               "   • The correct Quizzes per meet valie" & vbCrLf & _
               "   • The correct Questions per quiz value is selected" & vbCrLf & _
               "   • The correct Material is selected" & vbCrLf & _
               "   • The correct New/Old % is selected", MsgBoxStyle.Information, "Material code")
    End Sub

    Private Sub btnInfo_material_Click(sender As System.Object, e As System.EventArgs) Handles btnInfo_material.Click
        ddlProgram.Focus()
        MsgBox("These selections specify which chapters (Or verses) are ""new"" material - those selected In the left hand-list, and ""old"" material - those selected In the right-hand list." & vbCrLf & vbCrLf & _
                "Any chapter(Or verse) Not selected in either list will be omitted from the produced quizmeet question set." & vbCrLf & vbCrLf & _
                "%new & %old" & vbCrLf & vbCrLf & _
                "These selections specify a percentage for the representation of ""new"" and ""old"" material (described above) within each quiz and the quizmeet as a whole." & vbCrLf & vbCrLf & _
                "So, for example, if an 80% / 20% split is selected for a quizmeet question set with a total of 100 questions per quiz then each quiz would be comprised of 80 questions derived from ""new"" material And 20 questions derived from ""old"" material.", MsgBoxStyle.Information, "Quiz code")
    End Sub

    Private Sub btnInfo_quizCode_Click(sender As System.Object, e As System.EventArgs) Handles btnInfo_quizCode.Click
        ddlProgram.Focus()
        MsgBox("Entering that code into ixrovio-FenvaZo will allow the generation of the same quizmeet in each quiz site.  This feature allows..." & vbCrLf & vbCrLf & _
                "   • Restoring the balance of having all quiz sites and teams experience the same quizzes." & vbCrLf & _
                "   • Pre-evaluation of quizmeets without loosing the simplicity of in-room quizmeet generation." & vbCrLf & _
                "   • Transparency and reproducability of quiz generation and anomaly evaluation." & vbCrLf & _
                "   • QMs can still reverse a quiz's questions if quiz site proximity demands.", MsgBoxStyle.Information, "Quiz code")
    End Sub

    ''' <summary>
    ''' Help text for the Generate button, whose enabled state is decided in materialCodeUpdate.
    ''' </summary>
    Private Sub btnInfo_generate_Click(sender As System.Object, e As System.EventArgs) Handles btnInfo_generate.Click
        ddlProgram.Focus()
        MsgBox("After completing the other various settings, click this button to generate and load a quizmeet." & vbCrLf & vbCrLf & _
                "If this button is disabled (grayed out) then other settings still need to be selected first.", MsgBoxStyle.Information, "Generate")
    End Sub

End Class
