' Builds quizzes from a shared material object and wraps each generated question list as a cQuiz
' in the quizzes collection. Before each generation it tags the material's verses as new or old
' from comma-terminated key lists. A meet is built either from all chapters at once or, for
' group-based programs, from three chapter groups generated separately and then interleaved. The
' whole attempt is repeated after any exception. The tagging step must run before every generation
' call because it writes age state onto the same material objects that the generation call
' receives.
Option Explicit On
Imports System.ServiceModel.Syndication

Public Class cQuiz

    ''' <summary>
    ''' Questions in the order they will be asked; the list passed in is kept as given, not copied.
    ''' </summary>
    Public questions As List(Of Material.cQuestion)

    Public Sub New(ByVal questions As List(Of Material.cQuestion))
        Me.questions = questions
    End Sub

End Class

Public Class cQuizMeet
    ''' <summary>
    ''' Holds cQuiz items; filled by the builders below and cleared after a failed attempt.
    ''' </summary>
    Public quizzes As ArrayList
    Public Sub New(ByVal material As Material.cMaterial, ByVal meetQuizCount As Integer, ByVal quizQuestionCount As Integer, ByVal selectedMaterialKeysNew As String, ByVal selectedMaterialKeysOld As String, ByVal newPercent As Integer)
        quizzes = New ArrayList
        ' Allows up to 200 attempts: each exception costs one, and the 200th failure is rethrown
        ' to the caller.
        Dim tries As Integer = 200
        Do While quizzes.Count = 0
            Try
                If (material.program.isGroupsBased) Then
                    new_QuizMeet_groupBased(material, meetQuizCount, quizQuestionCount, selectedMaterialKeysNew, selectedMaterialKeysOld, newPercent)
                Else
                    new_QuizMeet(material, meetQuizCount, quizQuestionCount, selectedMaterialKeysNew, selectedMaterialKeysOld, newPercent)
                End If
            Catch ex As Exception
                tries -= 1
                If tries = 0 Then
                    Throw ex
                End If
                ' A failed attempt may already have added some quizzes before throwing, so they
                ' are dropped to keep the loop running and to avoid mixing results from different
                ' attempts.
                quizzes.Clear()
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Builds the meet from all chapters with a single generation call. Because newPercent is
    ''' ByRef, a forced 0 or 100 here also changes the constructor's value, and any later retry uses
    ''' it.
    ''' </summary>
    Private Sub new_QuizMeet(ByVal material As Material.cMaterial, ByVal meetQuizCount As Integer, ByVal quizQuestionCount As Integer, ByVal selectedMaterialKeysNew As String, ByVal selectedMaterialKeysOld As String, ByRef newPercent As Integer)
        Dim containsMaterialNew As Boolean = False
        Dim containsMaterialOld As Boolean = False
        setMaterialAge(material, selectedMaterialKeysNew, selectedMaterialKeysOld, containsMaterialNew, containsMaterialOld)
        ' With no new verses selected every question must be old (0), and with no old verses every
        ' question must be new (100); otherwise the caller's mix stands.
        If Not containsMaterialNew Then
            newPercent = 0
        ElseIf Not containsMaterialOld Then
            newPercent = 100
        End If
        Dim quizzesMeet As List(Of List(Of Material.cQuestion)) = material.generateQuizMeet(meetQuizCount, quizQuestionCount, newPercent)

        For Each quiz As List(Of Material.cQuestion) In quizzesMeet
            quizzes.Add(New cQuiz(quiz))
        Next

    End Sub

    Private Sub new_QuizMeet_groupBased(ByVal material As Material.cMaterial, ByVal meetQuizCount As Integer, ByVal quizQuestionCount As Integer, ByVal selectedMaterialKeysNew As String, ByVal selectedMaterialKeysOld As String, ByVal newPercent As Integer)
        Dim containsMaterialNew As Boolean = False
        Dim containsMaterialOld As Boolean = False
        Dim newPercentOriginal As Integer = newPercent
        ' CInt rounds to the nearest integer, with halves going to even, so the first two groups
        ' may get more than a third and the last group takes the remainder: 20 questions gives 7,
        ' 7 and 6, while 10 gives 3, 3 and 4.
        Dim chapter1to3QuestionCount As Integer = CInt(quizQuestionCount / 3)
        Dim chapter4QuestionCount As Integer = chapter1to3QuestionCount
        Dim chapter5QuestionCount As Integer = quizQuestionCount - chapter1to3QuestionCount - chapter4QuestionCount

        Dim containsMaterialNew_1to3 As Boolean = False
        Dim containsMaterialOld_1to3 As Boolean = False
        Dim containsMaterialNew_4 As Boolean = False
        Dim containsMaterialOld_4 As Boolean = False
        Dim containsMaterialNew_5 As Boolean = False
        Dim containsMaterialOld_5 As Boolean = False
        setMaterialAge(material, selectedMaterialKeysNew, selectedMaterialKeysOld, containsMaterialNew_1to3, containsMaterialOld_1to3, "1-3")
        If Not containsMaterialNew_1to3 Then
            newPercent = 0
        ElseIf Not containsMaterialOld_1to3 Then
            newPercent = 100
        End If
        Dim quizzesMeet_1to3 As List(Of List(Of Material.cQuestion)) = material.generateQuizMeet(meetQuizCount, chapter1to3QuestionCount, newPercent)

        ' Restores the requested mix, since the previous group may have forced it to 0 or 100.
        newPercent = newPercentOriginal
        setMaterialAge(material, selectedMaterialKeysNew, selectedMaterialKeysOld, containsMaterialNew_4, containsMaterialOld_4, "4")
        If Not containsMaterialNew_4 Then
            newPercent = 0
        ElseIf Not containsMaterialOld_4 Then
            newPercent = 100
        End If
        Dim quizzesMeet_4 As List(Of List(Of Material.cQuestion)) = material.generateQuizMeet(meetQuizCount, chapter4QuestionCount, newPercent)

        newPercent = newPercentOriginal
        setMaterialAge(material, selectedMaterialKeysNew, selectedMaterialKeysOld, containsMaterialNew_5, containsMaterialOld_5, "5")
        If Not containsMaterialNew_5 Then
            newPercent = 0
        ElseIf Not containsMaterialOld_5 Then
            newPercent = 100
        End If
        Dim quizzesMeet_5 As List(Of List(Of Material.cQuestion)) = material.generateQuizMeet(meetQuizCount, chapter5QuestionCount, newPercent)

        ' Rounds run up to the longest group list measured on quiz 0. Indexing by i needs each
        ' group to have returned at least meetQuizCount quizzes, otherwise the out-of-range
        ' exception sends the constructor into another attempt.
        Dim quizlength = Math.Max(Math.Max(quizzesMeet_1to3(0).Count, quizzesMeet_4(0).Count), quizzesMeet_5(0).Count)
        For i = 0 To meetQuizCount - 1
            Dim totalQuiz As New List(Of Material.cQuestion)
            ' Round j takes the jth question from each group and shuffles only those, so each
            ' group's questions stay spread evenly through the quiz; with counts 7, 7 and 6 the
            ' last round holds two questions.
            For j = 0 To quizlength - 1
                Dim currentQuiz As New List(Of Material.cQuestion)
                If j < quizzesMeet_1to3(i).Count Then
                    currentQuiz.Add(quizzesMeet_1to3(i)(j))
                End If
                If j < quizzesMeet_4(i).Count Then
                    currentQuiz.Add(quizzesMeet_4(i)(j))
                End If
                If j < quizzesMeet_5(i).Count Then
                    currentQuiz.Add(quizzesMeet_5(i)(j))
                End If

                material.shuffleList(currentQuiz)
                totalQuiz.AddRange(currentQuiz)
            Next
            quizzes.Add(New cQuiz(totalQuiz))
        Next

        'Testing proper question counts
        newPercent = newPercentOriginal
        ' Re-tags verses with no group filter and runs one 50-question generation whose result is
        ' not stored. An exception here still reaches the constructor, which clears the built
        ' quizzes and retries.
        setMaterialAge(material, selectedMaterialKeysNew, selectedMaterialKeysOld, containsMaterialNew, containsMaterialOld)
        Dim quizzesMeet As List(Of List(Of Material.cQuestion)) = material.generateQuizMeet(1, 50, newPercent)

    End Sub

    ''' <summary>
    ''' Sets every chapter's age to unused. Then, for chapters in the requested group (or all
    ''' chapters when group is empty), it marks each verse whose key plus a comma appears in the new
    ''' list as new, or else in the old list as old. Matching is a substring search, so the lists
    ''' must separate keys with commas. The output flags are only ever set to True, so callers must
    ''' pass them in as False.
    ''' </summary>
    Private Sub setMaterialAge(ByVal material As Material.cMaterial, ByVal selectedMaterialKeysNew As String, ByVal selectedMaterialKeysOld As String, ByRef oContainsMaterialNew As Boolean, ByRef oContainsMaterialOld As Boolean, Optional ByVal group As String = "")
        'Fill material with proper age
        For Each book As Material.cBook In material.books
            For Each ch As Material.cChapter In book.chapters
                ch.age = Global.Material.eMaterialAge.isUnused
                If group = String.Empty Or ch.group = group Then
                    For Each vs As Material.cVerse In ch.verses
                        Dim currentMaterialKey As String = vs.key & ","
                        ' A key present in both lists counts as new.
                        If selectedMaterialKeysNew.Contains(currentMaterialKey) Then
                            vs.age = Global.Material.eMaterialAge.isNew
                            oContainsMaterialNew = True
                        ElseIf selectedMaterialKeysOld.Contains(currentMaterialKey) Then
                            vs.age = Global.Material.eMaterialAge.isOld
                            oContainsMaterialOld = True
                        End If
                    Next
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Builds a practice quiz: all selected verses are tagged new against an empty old list, then
    ''' one quiz is generated with quotesOnly passed through to the generator.
    ''' </summary>
    Public Sub New(ByVal material As Material.cMaterial, ByVal selectedMaterialKeys As String, ByVal quotesOnly As Boolean)
        quizzes = New ArrayList
        Dim includeMaterialNew As Boolean = False
        Dim includeMaterialOld As Boolean = False
        setMaterialAge(material, selectedMaterialKeys, String.Empty, includeMaterialNew, includeMaterialOld)


        Dim quiz As List(Of Material.cQuestion) = material.generatePracticeQuiz(quotesOnly)

        quizzes.Add(New cQuiz(quiz))

    End Sub
End Class
