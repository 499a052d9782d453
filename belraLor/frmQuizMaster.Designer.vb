<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuizMaster
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileImportSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileExportSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsGenerate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsPracticeQuiz = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsPracticeQuotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsSeat = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsImportTeams = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsBadQuestions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolsSaveBadQuestions = New System.Windows.Forms.ToolStripMenuItem()
        Me.team1 = New belraLor.ctlTeam()
        Me.team2 = New belraLor.ctlTeam()
        Me.team3 = New belraLor.ctlTeam()
        Me.lblJumpWinnerCaption = New System.Windows.Forms.Label()
        Me.lblJumpWinner = New System.Windows.Forms.Label()
        Me.chkReference = New System.Windows.Forms.CheckBox()
        Me.cboQuiz = New System.Windows.Forms.ComboBox()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.numQuestion = New System.Windows.Forms.NumericUpDown()
        Me.lblQuestionCount = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnBadQuestion = New System.Windows.Forms.Button()
        Me.rtbQuestion = New System.Windows.Forms.RichTextBox()
        Me.rtbAnswer = New System.Windows.Forms.RichTextBox()
        Me.rtbVerse = New System.Windows.Forms.RichTextBox()
        Me.mnuMain.SuspendLayout()
        CType(Me.numQuestion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTools})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(1004, 24)
        Me.mnuMain.TabIndex = 0
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileOpen, Me.mnuFileImportSettings, Me.mnuFileExportSettings, Me.mnuFileExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Text = "&File"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.Text = "&Open quizmeet..."
        '
        'mnuFileImportSettings
        '
        Me.mnuFileImportSettings.Name = "mnuFileImportSettings"
        Me.mnuFileImportSettings.Text = "&Import settings..."
        '
        'mnuFileExportSettings
        '
        Me.mnuFileExportSettings.Name = "mnuFileExportSettings"
        Me.mnuFileExportSettings.Text = "&Export settings..."
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Name = "mnuFileExit"
        Me.mnuFileExit.Text = "E&xit"
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolsGenerate, Me.mnuToolsUpdate, Me.mnuToolsPracticeQuiz, Me.mnuToolsPracticeQuotes, Me.mnuToolsSeat, Me.mnuToolsImportTeams, Me.mnuToolsBadQuestions, Me.mnuToolsSaveBadQuestions})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Text = "&Tools"
        '
        'mnuToolsGenerate
        '
        Me.mnuToolsGenerate.Name = "mnuToolsGenerate"
        Me.mnuToolsGenerate.Text = "&Generate quizmeet..."
        '
        'mnuToolsUpdate
        '
        Me.mnuToolsUpdate.Name = "mnuToolsUpdate"
        Me.mnuToolsUpdate.Text = "&Update question sets..."
        '
        'mnuToolsPracticeQuiz
        '
        Me.mnuToolsPracticeQuiz.Name = "mnuToolsPracticeQuiz"
        Me.mnuToolsPracticeQuiz.Text = "&Practice quiz"
        '
        'mnuToolsPracticeQuotes
        '
        Me.mnuToolsPracticeQuotes.Name = "mnuToolsPracticeQuotes"
        Me.mnuToolsPracticeQuotes.Text = "Practice &quotes"
        '
        'mnuToolsSeat
        '
        Me.mnuToolsSeat.Name = "mnuToolsSeat"
        Me.mnuToolsSeat.Text = "&Seat setup..."
        '
        'mnuToolsImportTeams
        '
        Me.mnuToolsImportTeams.Name = "mnuToolsImportTeams"
        Me.mnuToolsImportTeams.Text = "Import &teams..."
        '
        'mnuToolsBadQuestions
        '
        Me.mnuToolsBadQuestions.Name = "mnuToolsBadQuestions"
        Me.mnuToolsBadQuestions.Text = "&Bad questions..."
        '
        'mnuToolsSaveBadQuestions
        '
        Me.mnuToolsSaveBadQuestions.Name = "mnuToolsSaveBadQuestions"
        Me.mnuToolsSaveBadQuestions.Text = "Save bad questions to &flash drives"
        '
        'team1
        '
        Me.team1.Location = New System.Drawing.Point(12, 32)
        Me.team1.Name = "team1"
        Me.team1.Size = New System.Drawing.Size(326, 131)
        Me.team1.TabIndex = 1
        Me.team1.text = "Team 1"
        '
        'team2
        '
        Me.team2.Location = New System.Drawing.Point(344, 32)
        Me.team2.Name = "team2"
        Me.team2.Size = New System.Drawing.Size(326, 131)
        Me.team2.TabIndex = 2
        Me.team2.text = "Team 2"
        '
        'team3
        '
        Me.team3.Location = New System.Drawing.Point(676, 32)
        Me.team3.Name = "team3"
        Me.team3.Size = New System.Drawing.Size(326, 131)
        Me.team3.TabIndex = 3
        Me.team3.text = "Team 3"
        '
        'lblJumpWinnerCaption
        '
        Me.lblJumpWinnerCaption.AutoSize = True
        Me.lblJumpWinnerCaption.Location = New System.Drawing.Point(12, 174)
        Me.lblJumpWinnerCaption.Name = "lblJumpWinnerCaption"
        Me.lblJumpWinnerCaption.TabIndex = 4
        '
        'lblJumpWinner
        '
        Me.lblJumpWinner.AutoSize = True
        Me.lblJumpWinner.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJumpWinner.Location = New System.Drawing.Point(120, 170)
        Me.lblJumpWinner.Name = "lblJumpWinner"
        Me.lblJumpWinner.TabIndex = 5
        '
        'chkReference
        '
        Me.chkReference.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkReference.AutoSize = True
        Me.chkReference.Location = New System.Drawing.Point(820, 172)
        Me.chkReference.Name = "chkReference"
        Me.chkReference.TabIndex = 6
        Me.chkReference.Text = "Reading reference"
        Me.chkReference.UseVisualStyleBackColor = True
        '
        'cboQuiz
        '
        Me.cboQuiz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuiz.Location = New System.Drawing.Point(12, 206)
        Me.cboQuiz.Name = "cboQuiz"
        Me.cboQuiz.Size = New System.Drawing.Size(160, 21)
        Me.cboQuiz.TabIndex = 7
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(190, 204)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(40, 24)
        Me.btnPrevious.TabIndex = 8
        Me.btnPrevious.Text = "<"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'numQuestion
        '
        Me.numQuestion.Location = New System.Drawing.Point(236, 206)
        Me.numQuestion.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numQuestion.Name = "numQuestion"
        Me.numQuestion.Size = New System.Drawing.Size(60, 20)
        Me.numQuestion.TabIndex = 9
        Me.numQuestion.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblQuestionCount
        '
        Me.lblQuestionCount.AutoSize = True
        Me.lblQuestionCount.Location = New System.Drawing.Point(300, 209)
        Me.lblQuestionCount.Name = "lblQuestionCount"
        Me.lblQuestionCount.TabIndex = 10
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(350, 204)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(40, 24)
        Me.btnNext.TabIndex = 11
        Me.btnNext.Text = ">"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnBadQuestion
        '
        Me.btnBadQuestion.Location = New System.Drawing.Point(410, 204)
        Me.btnBadQuestion.Name = "btnBadQuestion"
        Me.btnBadQuestion.Size = New System.Drawing.Size(120, 24)
        Me.btnBadQuestion.TabIndex = 12
        Me.btnBadQuestion.Text = "&Bad question..."
        Me.btnBadQuestion.UseVisualStyleBackColor = True
        '
        'rtbQuestion
        '
        Me.rtbQuestion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbQuestion.BackColor = System.Drawing.SystemColors.Window
        Me.rtbQuestion.Location = New System.Drawing.Point(12, 236)
        Me.rtbQuestion.Name = "rtbQuestion"
        Me.rtbQuestion.ReadOnly = True
        Me.rtbQuestion.Size = New System.Drawing.Size(980, 170)
        Me.rtbQuestion.TabIndex = 13
        Me.rtbQuestion.Text = ""
        '
        'rtbAnswer
        '
        Me.rtbAnswer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbAnswer.BackColor = System.Drawing.SystemColors.Window
        Me.rtbAnswer.Location = New System.Drawing.Point(12, 412)
        Me.rtbAnswer.Name = "rtbAnswer"
        Me.rtbAnswer.ReadOnly = True
        Me.rtbAnswer.Size = New System.Drawing.Size(980, 120)
        Me.rtbAnswer.TabIndex = 14
        Me.rtbAnswer.Text = ""
        '
        'rtbVerse
        '
        Me.rtbVerse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbVerse.BackColor = System.Drawing.SystemColors.Window
        Me.rtbVerse.Location = New System.Drawing.Point(12, 538)
        Me.rtbVerse.Name = "rtbVerse"
        Me.rtbVerse.ReadOnly = True
        Me.rtbVerse.Size = New System.Drawing.Size(980, 150)
        Me.rtbVerse.TabIndex = 15
        Me.rtbVerse.Text = ""
        '
        'frmQuizMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1004, 700)
        Me.Controls.Add(Me.rtbVerse)
        Me.Controls.Add(Me.rtbAnswer)
        Me.Controls.Add(Me.rtbQuestion)
        Me.Controls.Add(Me.btnBadQuestion)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lblQuestionCount)
        Me.Controls.Add(Me.numQuestion)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.cboQuiz)
        Me.Controls.Add(Me.chkReference)
        Me.Controls.Add(Me.lblJumpWinner)
        Me.Controls.Add(Me.lblJumpWinnerCaption)
        Me.Controls.Add(Me.team3)
        Me.Controls.Add(Me.team2)
        Me.Controls.Add(Me.team1)
        Me.Controls.Add(Me.mnuMain)
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmQuizMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ixrovio-FenvaZo"
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        CType(Me.numQuestion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileImportSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileExportSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsGenerate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsPracticeQuiz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsPracticeQuotes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsSeat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsImportTeams As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsBadQuestions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolsSaveBadQuestions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents team1 As belraLor.ctlTeam
    Friend WithEvents team2 As belraLor.ctlTeam
    Friend WithEvents team3 As belraLor.ctlTeam
    Friend WithEvents lblJumpWinnerCaption As System.Windows.Forms.Label
    Friend WithEvents lblJumpWinner As System.Windows.Forms.Label
    Friend WithEvents chkReference As System.Windows.Forms.CheckBox
    Friend WithEvents cboQuiz As System.Windows.Forms.ComboBox
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents numQuestion As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblQuestionCount As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnBadQuestion As System.Windows.Forms.Button
    Friend WithEvents rtbQuestion As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbAnswer As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbVerse As System.Windows.Forms.RichTextBox
End Class
