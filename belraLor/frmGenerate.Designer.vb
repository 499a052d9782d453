<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenerate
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenerate))
        Me.ddlProgram = New System.Windows.Forms.ComboBox()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblQuestionSetRevision = New System.Windows.Forms.Label()
        Me.ddlRevision = New System.Windows.Forms.ComboBox()
        Me.lblQuizzesPerMeet = New System.Windows.Forms.Label()
        Me.lblQuestionsPerQuiz = New System.Windows.Forms.Label()
        Me.ddlQuizzesPerMeet = New System.Windows.Forms.ComboBox()
        Me.ddlQuestionsPerQuiz = New System.Windows.Forms.ComboBox()
        Me.lblMaterialSelection = New System.Windows.Forms.Label()
        Me.tmrSync = New System.Windows.Forms.Timer(Me.components)
        Me.btnClearOld = New System.Windows.Forms.Button()
        Me.btnClearNew = New System.Windows.Forms.Button()
        Me.ddlOldPercentage = New System.Windows.Forms.ComboBox()
        Me.ddlNewPercentage = New System.Windows.Forms.ComboBox()
        Me.lblMaterialCode = New System.Windows.Forms.Label()
        Me.txtMaterialCode = New System.Windows.Forms.MaskedTextBox()
        Me.lblMaterialSelectionCode = New System.Windows.Forms.Label()
        Me.lblQuizCode = New System.Windows.Forms.Label()
        Me.txtQuizCode = New System.Windows.Forms.MaskedTextBox()
        Me.lblCodeWarnings = New System.Windows.Forms.Label()
        Me.btnInfo_materialCode = New System.Windows.Forms.Button()
        Me.btnInfo_quizCode = New System.Windows.Forms.Button()
        Me.btnInfo_generate = New System.Windows.Forms.Button()
        Me.btnInfo_material = New System.Windows.Forms.Button()
        Me.btnInfo_questions = New System.Windows.Forms.Button()
        Me.btnInfo_quizzes = New System.Windows.Forms.Button()
        Me.btnInfo_revision = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnInfo_program = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.tvNew = New belraLor.cTriStateTreeView()
        Me.tvOld = New belraLor.cTriStateTreeView()
        Me.SuspendLayout()
        '
        'ddlProgram
        '
        Me.ddlProgram.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlProgram.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlProgram.FormattingEnabled = True
        Me.ddlProgram.Location = New System.Drawing.Point(21, 39)
        Me.ddlProgram.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ddlProgram.Name = "ddlProgram"
        Me.ddlProgram.Size = New System.Drawing.Size(520, 33)
        Me.ddlProgram.TabIndex = 0
        '
        'btnGenerate
        '
        Me.btnGenerate.Enabled = False
        Me.btnGenerate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGenerate.Location = New System.Drawing.Point(21, 773)
        Me.btnGenerate.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(133, 37)
        Me.btnGenerate.TabIndex = 12
        Me.btnGenerate.Text = "Generate"
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 11)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 25)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Quiz program"
        '
        'lblQuestionSetRevision
        '
        Me.lblQuestionSetRevision.AutoSize = True
        Me.lblQuestionSetRevision.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestionSetRevision.Location = New System.Drawing.Point(16, 78)
        Me.lblQuestionSetRevision.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQuestionSetRevision.Name = "lblQuestionSetRevision"
        Me.lblQuestionSetRevision.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.lblQuestionSetRevision.Size = New System.Drawing.Size(194, 31)
        Me.lblQuestionSetRevision.TabIndex = 3
        Me.lblQuestionSetRevision.Text = "Question set revision"
        '
        'ddlRevision
        '
        Me.ddlRevision.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlRevision.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlRevision.FormattingEnabled = True
        Me.ddlRevision.Location = New System.Drawing.Point(21, 112)
        Me.ddlRevision.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ddlRevision.Name = "ddlRevision"
        Me.ddlRevision.Size = New System.Drawing.Size(520, 33)
        Me.ddlRevision.TabIndex = 1
        '
        'lblQuizzesPerMeet
        '
        Me.lblQuizzesPerMeet.AutoSize = True
        Me.lblQuizzesPerMeet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuizzesPerMeet.Location = New System.Drawing.Point(16, 150)
        Me.lblQuizzesPerMeet.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQuizzesPerMeet.Name = "lblQuizzesPerMeet"
        Me.lblQuizzesPerMeet.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.lblQuizzesPerMeet.Size = New System.Drawing.Size(165, 31)
        Me.lblQuizzesPerMeet.TabIndex = 5
        Me.lblQuizzesPerMeet.Text = "Quizzes per meet"
        '
        'lblQuestionsPerQuiz
        '
        Me.lblQuestionsPerQuiz.AutoSize = True
        Me.lblQuestionsPerQuiz.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestionsPerQuiz.Location = New System.Drawing.Point(287, 150)
        Me.lblQuestionsPerQuiz.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQuestionsPerQuiz.Name = "lblQuestionsPerQuiz"
        Me.lblQuestionsPerQuiz.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.lblQuestionsPerQuiz.Size = New System.Drawing.Size(175, 31)
        Me.lblQuestionsPerQuiz.TabIndex = 6
        Me.lblQuestionsPerQuiz.Text = "Questions per quiz"
        '
        'ddlQuizzesPerMeet
        '
        Me.ddlQuizzesPerMeet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlQuizzesPerMeet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlQuizzesPerMeet.FormattingEnabled = True
        Me.ddlQuizzesPerMeet.Items.AddRange(New Object() {"1 quiz in meet", "2 quizzes / meet", "3 quizzes / meet", "4 quizzes / meet", "5 quizzes / meet", "6 quizzes / meet", "7 quizzes / meet", "8 quizzes / meet", "9 quizzes / meet", "10 quizzes / meet", "11 quizzes / meet", "12 quizzes / meet", "13 quizzes / meet", "14 quizzes / meet", "15 quizzes / meet", "16 quizzes / meet", "17 quizzes / meet", "18 quizzes / meet", "19 quizzes / meet", "20 quizzes / meet", "21 quizzes / meet", "22 quizzes / meet", "23 quizzes / meet", "24 quizzes / meet", "25 quizzes / meet"})
        Me.ddlQuizzesPerMeet.Location = New System.Drawing.Point(21, 185)
        Me.ddlQuizzesPerMeet.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ddlQuizzesPerMeet.Name = "ddlQuizzesPerMeet"
        Me.ddlQuizzesPerMeet.Size = New System.Drawing.Size(249, 33)
        Me.ddlQuizzesPerMeet.TabIndex = 2
        '
        'ddlQuestionsPerQuiz
        '
        Me.ddlQuestionsPerQuiz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlQuestionsPerQuiz.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlQuestionsPerQuiz.FormattingEnabled = True
        Me.ddlQuestionsPerQuiz.Items.AddRange(New Object() {"50 questions / quiz", "55 questions / quiz", "60 questions / quiz", "65 questions / quiz", "70 questions / quiz", "75 questions / quiz", "80 questions / quiz", "85 questions / quiz", "90 questions / quiz", "95 questions / quiz", "100 questions / quiz"})
        Me.ddlQuestionsPerQuiz.Location = New System.Drawing.Point(292, 185)
        Me.ddlQuestionsPerQuiz.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ddlQuestionsPerQuiz.Name = "ddlQuestionsPerQuiz"
        Me.ddlQuestionsPerQuiz.Size = New System.Drawing.Size(249, 33)
        Me.ddlQuestionsPerQuiz.TabIndex = 3
        '
        'lblMaterialSelection
        '
        Me.lblMaterialSelection.AutoSize = True
        Me.lblMaterialSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaterialSelection.Location = New System.Drawing.Point(16, 223)
        Me.lblMaterialSelection.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaterialSelection.Name = "lblMaterialSelection"
        Me.lblMaterialSelection.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.lblMaterialSelection.Size = New System.Drawing.Size(163, 31)
        Me.lblMaterialSelection.TabIndex = 9
        Me.lblMaterialSelection.Text = "Material selection"
        '
        'tmrSync
        '
        Me.tmrSync.Enabled = True
        Me.tmrSync.Interval = 50
        '
        'btnClearOld
        '
        Me.btnClearOld.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearOld.Location = New System.Drawing.Point(468, 622)
        Me.btnClearOld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnClearOld.Name = "btnClearOld"
        Me.btnClearOld.Size = New System.Drawing.Size(76, 37)
        Me.btnClearOld.TabIndex = 9
        Me.btnClearOld.Text = "Clear"
        Me.btnClearOld.UseVisualStyleBackColor = True
        '
        'btnClearNew
        '
        Me.btnClearNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearNew.Location = New System.Drawing.Point(197, 622)
        Me.btnClearNew.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnClearNew.Name = "btnClearNew"
        Me.btnClearNew.Size = New System.Drawing.Size(76, 37)
        Me.btnClearNew.TabIndex = 7
        Me.btnClearNew.Text = "Clear"
        Me.btnClearNew.UseVisualStyleBackColor = True
        '
        'ddlOldPercentage
        '
        Me.ddlOldPercentage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlOldPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlOldPercentage.FormattingEnabled = True
        Me.ddlOldPercentage.Items.AddRange(New Object() {"0% old", "10% old", "20% old", "30% old", "40% old", "50% old", "60% old", "70% old", "80% old", "90% old", "100% old"})
        Me.ddlOldPercentage.Location = New System.Drawing.Point(292, 623)
        Me.ddlOldPercentage.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ddlOldPercentage.Name = "ddlOldPercentage"
        Me.ddlOldPercentage.Size = New System.Drawing.Size(165, 33)
        Me.ddlOldPercentage.TabIndex = 8
        '
        'ddlNewPercentage
        '
        Me.ddlNewPercentage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlNewPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlNewPercentage.FormattingEnabled = True
        Me.ddlNewPercentage.Items.AddRange(New Object() {"0% new", "10% new", "20% new", "30% new", "40% new", "50% new", "60% new", "70% new", "80% new", "90% new", "100% new"})
        Me.ddlNewPercentage.Location = New System.Drawing.Point(21, 623)
        Me.ddlNewPercentage.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ddlNewPercentage.Name = "ddlNewPercentage"
        Me.ddlNewPercentage.Size = New System.Drawing.Size(165, 33)
        Me.ddlNewPercentage.TabIndex = 6
        '
        'lblMaterialCode
        '
        Me.lblMaterialCode.AutoSize = True
        Me.lblMaterialCode.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaterialCode.Location = New System.Drawing.Point(288, 233)
        Me.lblMaterialCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaterialCode.Name = "lblMaterialCode"
        Me.lblMaterialCode.Size = New System.Drawing.Size(164, 21)
        Me.lblMaterialCode.TabIndex = 16
        Me.lblMaterialCode.Text = "0000-0000-0000"
        Me.lblMaterialCode.Visible = False
        '
        'txtMaterialCode
        '
        Me.txtMaterialCode.BackColor = System.Drawing.SystemColors.Control
        Me.txtMaterialCode.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaterialCode.Location = New System.Drawing.Point(21, 694)
        Me.txtMaterialCode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtMaterialCode.Mask = "CCCC-CCCC-CCCC"
        Me.txtMaterialCode.Name = "txtMaterialCode"
        Me.txtMaterialCode.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtMaterialCode.Size = New System.Drawing.Size(175, 29)
        Me.txtMaterialCode.TabIndex = 10
        '
        'lblMaterialSelectionCode
        '
        Me.lblMaterialSelectionCode.AutoSize = True
        Me.lblMaterialSelectionCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaterialSelectionCode.Location = New System.Drawing.Point(16, 660)
        Me.lblMaterialSelectionCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaterialSelectionCode.Name = "lblMaterialSelectionCode"
        Me.lblMaterialSelectionCode.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.lblMaterialSelectionCode.Size = New System.Drawing.Size(129, 31)
        Me.lblMaterialSelectionCode.TabIndex = 18
        Me.lblMaterialSelectionCode.Text = "Material code"
        '
        'lblQuizCode
        '
        Me.lblQuizCode.AutoSize = True
        Me.lblQuizCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuizCode.Location = New System.Drawing.Point(287, 660)
        Me.lblQuizCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQuizCode.Name = "lblQuizCode"
        Me.lblQuizCode.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.lblQuizCode.Size = New System.Drawing.Size(101, 31)
        Me.lblQuizCode.TabIndex = 20
        Me.lblQuizCode.Text = "Quiz code"
        '
        'txtQuizCode
        '
        Me.txtQuizCode.BackColor = System.Drawing.SystemColors.Control
        Me.txtQuizCode.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuizCode.Location = New System.Drawing.Point(292, 694)
        Me.txtQuizCode.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtQuizCode.Mask = "CCCC-CCCC"
        Me.txtQuizCode.Name = "txtQuizCode"
        Me.txtQuizCode.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtQuizCode.Size = New System.Drawing.Size(115, 29)
        Me.txtQuizCode.TabIndex = 11
        '
        'lblCodeWarnings
        '
        Me.lblCodeWarnings.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodeWarnings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCodeWarnings.Location = New System.Drawing.Point(17, 740)
        Me.lblCodeWarnings.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCodeWarnings.Name = "lblCodeWarnings"
        Me.lblCodeWarnings.Size = New System.Drawing.Size(525, 30)
        Me.lblCodeWarnings.TabIndex = 21
        Me.lblCodeWarnings.Text = "Code errors"
        Me.lblCodeWarnings.Visible = False
        '
        'btnInfo_materialCode
        '
        Me.btnInfo_materialCode.BackColor = System.Drawing.Color.Transparent
        Me.btnInfo_materialCode.FlatAppearance.BorderSize = 0
        Me.btnInfo_materialCode.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_materialCode.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_materialCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfo_materialCode.Image = My.Resources.Resources.information
        Me.btnInfo_materialCode.Location = New System.Drawing.Point(152, 661)
        Me.btnInfo_materialCode.Margin = New System.Windows.Forms.Padding(0)
        Me.btnInfo_materialCode.Name = "btnInfo_materialCode"
        Me.btnInfo_materialCode.Size = New System.Drawing.Size(32, 30)
        Me.btnInfo_materialCode.TabIndex = 29
        Me.btnInfo_materialCode.UseVisualStyleBackColor = False
        '
        'btnInfo_quizCode
        '
        Me.btnInfo_quizCode.BackColor = System.Drawing.Color.Transparent
        Me.btnInfo_quizCode.FlatAppearance.BorderSize = 0
        Me.btnInfo_quizCode.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_quizCode.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_quizCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfo_quizCode.Image = My.Resources.Resources.information
        Me.btnInfo_quizCode.Location = New System.Drawing.Point(391, 661)
        Me.btnInfo_quizCode.Margin = New System.Windows.Forms.Padding(0)
        Me.btnInfo_quizCode.Name = "btnInfo_quizCode"
        Me.btnInfo_quizCode.Size = New System.Drawing.Size(32, 30)
        Me.btnInfo_quizCode.TabIndex = 30
        Me.btnInfo_quizCode.UseVisualStyleBackColor = False
        '
        'btnInfo_generate
        '
        Me.btnInfo_generate.BackColor = System.Drawing.Color.Transparent
        Me.btnInfo_generate.FlatAppearance.BorderSize = 0
        Me.btnInfo_generate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_generate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_generate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfo_generate.Image = My.Resources.Resources.information
        Me.btnInfo_generate.Location = New System.Drawing.Point(157, 775)
        Me.btnInfo_generate.Margin = New System.Windows.Forms.Padding(0)
        Me.btnInfo_generate.Name = "btnInfo_generate"
        Me.btnInfo_generate.Size = New System.Drawing.Size(32, 30)
        Me.btnInfo_generate.TabIndex = 32
        Me.btnInfo_generate.UseVisualStyleBackColor = False
        '
        'btnInfo_material
        '
        Me.btnInfo_material.BackColor = System.Drawing.Color.Transparent
        Me.btnInfo_material.FlatAppearance.BorderSize = 0
        Me.btnInfo_material.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_material.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_material.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfo_material.Image = My.Resources.Resources.information
        Me.btnInfo_material.Location = New System.Drawing.Point(189, 224)
        Me.btnInfo_material.Margin = New System.Windows.Forms.Padding(0)
        Me.btnInfo_material.Name = "btnInfo_material"
        Me.btnInfo_material.Size = New System.Drawing.Size(32, 30)
        Me.btnInfo_material.TabIndex = 28
        Me.btnInfo_material.UseVisualStyleBackColor = False
        '
        'btnInfo_questions
        '
        Me.btnInfo_questions.BackColor = System.Drawing.Color.Transparent
        Me.btnInfo_questions.FlatAppearance.BorderSize = 0
        Me.btnInfo_questions.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_questions.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_questions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfo_questions.Image = My.Resources.Resources.information
        Me.btnInfo_questions.Location = New System.Drawing.Point(479, 151)
        Me.btnInfo_questions.Margin = New System.Windows.Forms.Padding(0)
        Me.btnInfo_questions.Name = "btnInfo_questions"
        Me.btnInfo_questions.Size = New System.Drawing.Size(32, 30)
        Me.btnInfo_questions.TabIndex = 27
        Me.btnInfo_questions.UseVisualStyleBackColor = False
        '
        'btnInfo_quizzes
        '
        Me.btnInfo_quizzes.BackColor = System.Drawing.Color.Transparent
        Me.btnInfo_quizzes.FlatAppearance.BorderSize = 0
        Me.btnInfo_quizzes.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_quizzes.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_quizzes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfo_quizzes.Image = My.Resources.Resources.information
        Me.btnInfo_quizzes.Location = New System.Drawing.Point(191, 151)
        Me.btnInfo_quizzes.Margin = New System.Windows.Forms.Padding(0)
        Me.btnInfo_quizzes.Name = "btnInfo_quizzes"
        Me.btnInfo_quizzes.Size = New System.Drawing.Size(32, 30)
        Me.btnInfo_quizzes.TabIndex = 26
        Me.btnInfo_quizzes.UseVisualStyleBackColor = False
        '
        'btnInfo_revision
        '
        Me.btnInfo_revision.BackColor = System.Drawing.Color.Transparent
        Me.btnInfo_revision.FlatAppearance.BorderSize = 0
        Me.btnInfo_revision.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_revision.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_revision.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfo_revision.Image = My.Resources.Resources.information
        Me.btnInfo_revision.Location = New System.Drawing.Point(221, 79)
        Me.btnInfo_revision.Margin = New System.Windows.Forms.Padding(0)
        Me.btnInfo_revision.Name = "btnInfo_revision"
        Me.btnInfo_revision.Size = New System.Drawing.Size(32, 30)
        Me.btnInfo_revision.TabIndex = 25
        Me.btnInfo_revision.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnInfo_program
        '
        Me.btnInfo_program.BackColor = System.Drawing.Color.Transparent
        Me.btnInfo_program.FlatAppearance.BorderSize = 0
        Me.btnInfo_program.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_program.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnInfo_program.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfo_program.Image = My.Resources.Resources.information
        Me.btnInfo_program.Location = New System.Drawing.Point(152, 6)
        Me.btnInfo_program.Margin = New System.Windows.Forms.Padding(0)
        Me.btnInfo_program.Name = "btnInfo_program"
        Me.btnInfo_program.Size = New System.Drawing.Size(32, 30)
        Me.btnInfo_program.TabIndex = 24
        Me.btnInfo_program.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(415, 773)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(133, 37)
        Me.cmdCancel.TabIndex = 22
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'tvNew
        '
        Me.tvNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvNew.Location = New System.Drawing.Point(21, 257)
        Me.tvNew.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tvNew.Name = "tvNew"
        Me.tvNew.Size = New System.Drawing.Size(249, 357)
        Me.tvNew.TabIndex = 4
        Me.tvNew.TriStateStyleProperty = belraLor.cTriStateTreeView.TriStateStyles.Standard
        '
        'tvOld
        '
        Me.tvOld.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvOld.Location = New System.Drawing.Point(292, 256)
        Me.tvOld.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tvOld.Name = "tvOld"
        Me.tvOld.Size = New System.Drawing.Size(249, 357)
        Me.tvOld.TabIndex = 5
        Me.tvOld.TriStateStyleProperty = belraLor.cTriStateTreeView.TriStateStyles.Standard
        '
        'frmGenerate
        '
        Me.AcceptButton = Me.btnGenerate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(564, 825)
        Me.Controls.Add(Me.btnInfo_generate)
        Me.Controls.Add(Me.btnInfo_quizCode)
        Me.Controls.Add(Me.btnInfo_materialCode)
        Me.Controls.Add(Me.btnInfo_material)
        Me.Controls.Add(Me.btnInfo_questions)
        Me.Controls.Add(Me.btnInfo_quizzes)
        Me.Controls.Add(Me.btnInfo_revision)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblQuizCode)
        Me.Controls.Add(Me.txtQuizCode)
        Me.Controls.Add(Me.lblMaterialSelectionCode)
        Me.Controls.Add(Me.txtMaterialCode)
        Me.Controls.Add(Me.lblMaterialCode)
        Me.Controls.Add(Me.ddlNewPercentage)
        Me.Controls.Add(Me.ddlOldPercentage)
        Me.Controls.Add(Me.btnClearNew)
        Me.Controls.Add(Me.btnClearOld)
        Me.Controls.Add(Me.tvNew)
        Me.Controls.Add(Me.tvOld)
        Me.Controls.Add(Me.lblMaterialSelection)
        Me.Controls.Add(Me.ddlQuestionsPerQuiz)
        Me.Controls.Add(Me.ddlQuizzesPerMeet)
        Me.Controls.Add(Me.lblQuestionsPerQuiz)
        Me.Controls.Add(Me.lblQuizzesPerMeet)
        Me.Controls.Add(Me.ddlRevision)
        Me.Controls.Add(Me.lblQuestionSetRevision)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ddlProgram)
        Me.Controls.Add(Me.lblCodeWarnings)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.btnInfo_program)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGenerate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Generate New Quizmeet"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ddlProgram As System.Windows.Forms.ComboBox
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblQuestionSetRevision As System.Windows.Forms.Label
    Friend WithEvents ddlRevision As System.Windows.Forms.ComboBox
    Friend WithEvents lblQuizzesPerMeet As System.Windows.Forms.Label
    Friend WithEvents lblQuestionsPerQuiz As System.Windows.Forms.Label
    Friend WithEvents ddlQuizzesPerMeet As System.Windows.Forms.ComboBox
    Friend WithEvents ddlQuestionsPerQuiz As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaterialSelection As System.Windows.Forms.Label
    Friend WithEvents tvOld As belraLor.cTriStateTreeView
    Friend WithEvents tvNew As belraLor.cTriStateTreeView
    Friend WithEvents tmrSync As System.Windows.Forms.Timer
    Friend WithEvents btnClearOld As System.Windows.Forms.Button
    Friend WithEvents btnClearNew As System.Windows.Forms.Button
    Friend WithEvents ddlOldPercentage As System.Windows.Forms.ComboBox
    Friend WithEvents ddlNewPercentage As System.Windows.Forms.ComboBox
    Friend WithEvents lblMaterialCode As System.Windows.Forms.Label
    Friend WithEvents txtMaterialCode As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblMaterialSelectionCode As System.Windows.Forms.Label
    Friend WithEvents lblQuizCode As System.Windows.Forms.Label
    Friend WithEvents txtQuizCode As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblCodeWarnings As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents btnInfo_program As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnInfo_revision As System.Windows.Forms.Button
    Friend WithEvents btnInfo_quizzes As System.Windows.Forms.Button
    Friend WithEvents btnInfo_questions As System.Windows.Forms.Button
    Friend WithEvents btnInfo_material As System.Windows.Forms.Button
    Friend WithEvents btnInfo_materialCode As System.Windows.Forms.Button
    Friend WithEvents btnInfo_quizCode As System.Windows.Forms.Button
    Friend WithEvents btnInfo_generate As System.Windows.Forms.Button
End Class
