''' <summary>
''' Loads scripture material from XML, either the newest revision file in a folder, a given revision
''' or a stream, into a tree of books, chapters, verses and questions, then builds quiz meets and
''' practice quizzes from it. Each constructor parses the XML with external resolution turned off
''' and hands the document to newCommon, which builds the tree and attaches quote and dynamic
''' questions. generateQuizMeet shares out question counts to chapters by word share, fills
''' quintiles through getChapterQuestions and getChapterQuestion, reorders each quintile and
''' regroups quintiles into quizzes. All random choices draw on rnd, and the inUse flag on each
''' question marks it as taken within a meet.
''' </summary>
Public Enum eMaterialAge
    ''' <summary>
    ''' getChapterQuestions uses the new-material count only for isNew, so isUnused is counted like
    ''' isOld there.
    ''' </summary>
    isUnused
    isOld
    isNew
End Enum
Public Class cMaterial
    ''' <summary>
    ''' Every shuffle and question pick draws from this single instance, so a meet can be reproduced
    ''' only if the same seed, material and call order are used.
    ''' </summary>
    Public rnd As Random
    ''' <summary>
    ''' Read as a fraction in generateQuizMeet: with 4 questions per quintile, 0.25 gives each
    ''' quintile a quote target of 1, and the default 0 gives no quote targets.
    ''' </summary>
    Public requestedQuotePercent As Double = 0
    ''' <summary>
    ''' Every constructor sets this: from the newest file found, from the revision passed in, or
    ''' from the stream's root attributes with an empty file path.
    ''' </summary>
    Public ReadOnly currentRevision As cRevision
    ''' <summary>
    ''' generateQuizMeet builds quizSegments quintiles per quiz and later rejoins them in segment
    ''' order.
    ''' </summary>
    Public Const quizSegments = 5
    ''' <summary>
    ''' Only the file-based constructors fill this; after the stream constructor it stays Nothing.
    ''' </summary>
    Public ReadOnly materialXml As String
    Public program As cProgram

    ''' <summary>
    ''' Keyed by cBook._key, so a second book with the same key makes newCommon throw
    ''' ArgumentException.
    ''' </summary>
    Private _books As New Dictionary(Of String, cBook)
    ''' <summary>
    ''' _generatedCount and _quoteCount are raised by getChapterQuestion and are not reset by
    ''' anything shown, so they add up across meets.
    ''' </summary>
    Private _generatedCount As Integer = 0
    Private _quoteCount As Integer = 0

    ''' <summary>
    ''' Loads and returns the most current read-only version of the material
    ''' </summary>
    Sub New(ByVal program As cProgram, ByVal materialCorePath As String)
        Me.program = program
        ' A suffix of "X" gives the pattern "materialX.*.xml", which selects one program's
        ' revision files.
        Dim filenameSpec As String = "material" & program.materialSuffix & ".*.xml"
        Dim revisionsList = revisions(filenameSpec, materialCorePath)
        ' revisions skips files that fail to parse, so this also throws when matching files exist
        ' but none are readable.
        If revisionsList.Count = 0 Then Throw New Exception("missingMaterial")
        ' SortedList keeps its keys in ascending date order, so the last key is the newest
        ' revision.
        currentRevision = revisionsList(revisionsList.Keys(revisionsList.Count - 1))
        Dim sr As New IO.StreamReader(currentRevision.filePath)
        materialXml = sr.ReadToEnd()
        sr.Close()
        Dim xmlMaterial As New Xml.XmlDocument
        ' Clearing the resolver stops DTDs and external entities in the file from being fetched
        ' while loading.
        xmlMaterial.XmlResolver = Nothing
        xmlMaterial.LoadXml(materialXml)
        newCommon(xmlMaterial)
    End Sub
    ''' <summary>
    ''' Loads and returns the identified revision of the material
    ''' </summary>
    Sub New(ByVal program As cProgram, Optional ByVal useRevision As cRevision = Nothing)
        Me.program = program
        Dim filenameSpec As String = "material" & program.materialSuffix & ".*.xml"
        If IsNothing(useRevision) Then
            ' With no revision given, the newest revision in a fixed core folder is used, as in
            ' the path constructor.
            Dim revisionsList = revisions(filenameSpec, "C:\VelteVex\quizzing\projects\material\xml\current\core")
            If revisionsList.Count = 0 Then Throw New Exception("missingMaterial")
            currentRevision = revisionsList(revisionsList.Keys(revisionsList.Count - 1))
        Else
            currentRevision = useRevision
        End If
        Dim sr As New IO.StreamReader(currentRevision.filePath)
        materialXml = sr.ReadToEnd()
        sr.Close()
        Dim xmlMaterial As New Xml.XmlDocument
        xmlMaterial.XmlResolver = Nothing
        xmlMaterial.LoadXml(materialXml)
        newCommon(xmlMaterial)
    End Sub

    ''' <summary>
    ''' loads and returns the material represented by the input stream
    ''' </summary>
    ''' <param name="materialStream"></param>
    Sub New(ByVal program As cProgram, ByVal materialStream As IO.Stream)
        Me.program = program
        Dim sr As New IO.StreamReader(materialStream)
        Dim texts As String = sr.ReadToEnd()
        sr.Close()
        Dim xmlMaterial As New Xml.XmlDocument
        xmlMaterial.XmlResolver = Nothing
        xmlMaterial.LoadXml(texts)
        ' The stream has no file, so the revision metadata comes from the root element; a missing
        ' revision or name attribute throws NullReferenceException, and an unparseable date throws
        ' FormatException.
        Dim revision As Date = Date.Parse(xmlMaterial.SelectNodes("/material").Item(0).Attributes("revision").Value)
        Dim name As String = xmlMaterial.SelectNodes("/material").Item(0).Attributes("name").Value
        ' Questions are assumed unless the root carries a textOnly attribute, whatever its value.
        Dim hasQuestions As Boolean = IsNothing(xmlMaterial.SelectNodes("/material").Item(0).Attributes("textOnly"))
        currentRevision = New cRevision("", name, revision, hasQuestions)
        newCommon(xmlMaterial)
    End Sub

    ''' <summary>
    ''' Expects /material/books, whose children are books, their children chapters and theirs
    ''' verses, followed by /material/questions. A missing section gives Nothing from Item(0) and
    ''' then a NullReferenceException.
    ''' </summary>
    Private Sub newCommon(ByRef xmlMaterial As Xml.XmlDocument)
        Dim xmlBooks = xmlMaterial.SelectNodes("/material/books").Item(0)
        For Each xmlBook As Xml.XmlNode In xmlBooks.ChildNodes
            Dim name As String = xmlBook.Attributes("name").Value
            Dim shortName As String = xmlBook.Attributes("shortName").Value
            Dim newBook As New cBook(name, shortName)
            _books.Add(newBook._key, newBook)

            For Each xmlChapter As Xml.XmlNode In xmlBook.ChildNodes
                Dim nameChapter As String = xmlChapter.Attributes("name").Value
                Dim groupChapter As String = ""
                Dim isQuoteUnrestricted As Boolean = False
                ' Dates come from the chapter's old and new attributes; the constructor below
                ' receives the new date before the old one.
                Dim inHistory As Date = Date.Parse(xmlChapter.Attributes("old").Value)
                Dim inCurrent As Date = Date.Parse(xmlChapter.Attributes("new").Value)
                Dim attribChapter As Xml.XmlAttribute
                attribChapter = xmlChapter.Attributes("isQuoteUnrestricted")
                If Not IsNothing(attribChapter) Then
                    ' Only the exact lowercase text "true" turns this on; any other value,
                    ' including "True", leaves it False.
                    isQuoteUnrestricted = (attribChapter.Value = "true")
                End If
                attribChapter = xmlChapter.Attributes("group")
                If Not IsNothing(attribChapter) Then
                    groupChapter = attribChapter.Value
                End If

                Dim newChapter As New cChapter(nameChapter, groupChapter, inCurrent, inHistory, isQuoteUnrestricted)
                newBook.add(newChapter)
                For Each xmlVerse As Xml.XmlNode In xmlChapter.ChildNodes
                    Dim nameVerse As String = xmlVerse.Attributes("name").Value
                    Dim textVerse As String = xmlVerse.InnerText
                    Dim attrib As Xml.XmlAttribute = xmlVerse.Attributes("section")
                    Dim sectionVerse As String = ""
                    If Not attrib Is Nothing Then sectionVerse = attrib.Value
                    attrib = xmlVerse.Attributes("hasQuote")
                    Dim hasQuote As Boolean = False
                    ' Unlike the chapter flag, CBool accepts True or False in any letter case and
                    ' throws InvalidCastException on text it can't convert.
                    If Not attrib Is Nothing Then hasQuote = CBool(attrib.Value)
                    Dim newVerse As New cVerse(nameVerse, textVerse, sectionVerse, hasQuote)
                    newChapter.add(newVerse)
                    ' With explicitQuotes, only verses marked hasQuote get a quote question;
                    ' otherwise every verse gets one. In both cases it is the verse's first
                    ' question, which getChapterQuestion relies on when it takes questions(0).
                    If program.explicitQuotes Then
                        If newVerse.hasQuote Then
                            newVerse.add(New cQuestion(program.language.quoteText, newVerse.text))
                        End If
                    Else
                        newVerse.add(New cQuestion(program.language.quoteText, newVerse.text))
                    End If
                Next
            Next
        Next
        'read in dynamic questions
        Dim xmlQuestions = xmlMaterial.SelectNodes("/material/questions").Item(0)
        ' Dynamic questions are added after all quote questions, so they never take index 0 of a
        ' verse. An unknown book name throws KeyNotFoundException in book().
        For Each xmlQuestion As Xml.XmlNode In xmlQuestions.ChildNodes
            Dim inBook As String = xmlQuestion.Attributes("book").Value
            Dim inChapter As String = xmlQuestion.Attributes("chapter").Value
            Dim inVerse As String = xmlQuestion.Attributes("verse").Value
            Dim inName As String = xmlQuestion.Attributes("name").Value
            Dim inText As String = xmlQuestion.InnerText()
            Dim newQuestion As New cQuestion(inName, inText)
            book(inBook).chapter(inChapter).verse(inVerse).add(newQuestion)
        Next
    End Sub

    ''' <summary>
    ''' Shared method, does not need a cMaterial instance
    ''' </summary>
    Public Shared Function revisions(ByVal filenameSpec As String, Optional ByVal path As String = "./") As SortedList(Of Date, cRevision)
        Dim revisionList As New SortedList(Of Date, cRevision)
        Dim di As New IO.DirectoryInfo(path)
        Dim files = di.GetFiles(filenameSpec)
        For Each thisFile In files
            Dim xmlMaterial As Xml.XmlDocument = New Xml.XmlDocument
            xmlMaterial.XmlResolver = Nothing
            Try
                xmlMaterial.Load(thisFile.FullName)
                Dim revision As Date = Date.Parse(xmlMaterial.SelectNodes("/material").Item(0).Attributes("revision").Value)
                Dim name As String = xmlMaterial.SelectNodes("/material").Item(0).Attributes("name").Value
                Dim hasQuestions As Boolean = IsNothing(xmlMaterial.SelectNodes("/material").Item(0).Attributes("textOnly"))
                Dim ver As New cRevision(thisFile.FullName, name, revision, hasQuestions)
                revisionList.Add(ver.revision, ver)
            Catch ex As Exception
            End Try
        Next
        Return revisionList
    End Function

    Public Function book(ByVal name As String) As cBook
        ' Throws KeyNotFoundException for an unknown name; contains can be checked first.
        Return _books(name)
    End Function
    Public Function books() As Dictionary(Of String, cBook).ValueCollection
        Return _books.Values
    End Function
    Public Function contains(ByVal bookName As String) As Boolean
        Return _books.Keys.Contains(bookName)
    End Function

    ''' <summary>
    ''' Returns the word count of all scripture text with the associated quiz age if eMaterialAge.isNew or eMaterialAge.isUnused;
    ''' if eMaterialAge.isOld returns the word count of all current and history scripture text
    ''' </summary>
    Default Public ReadOnly Property wordCount(ByVal age As eMaterialAge)
        Get
            Dim wc As Integer
            For Each book As cBook In books()
                wc += book.wordCount(age)
            Next
            Return wc
        End Get
    End Property
    Public Overloads Function copyright() As String()
        ' Is compares references, so the Spanish notice appears only when language is that exact
        ' shared instance; any other language gets the English notice, whose third line is blank
        ' as a separator.
        If program.language Is cLanguages.Spanish Then
            Return {
        "Texto bíblico: Reina-Valera 1960 ® © Sociedades Bíblicas en América Latina, 1960. Renovado © Sociedades Bíblicas Unidas, 1988. Utilizado con permiso. Reina-Valera 1960® es una marca registrada de Sociedades Bíblicas Unidas, y se puede usar solamente bajo licencia."}
        Else
            Return {
                       "The ESV® Bible (The Holy Bible, English Standard Version®) copyright © 2001 by Crossway Bibles, a publishing ministry Of Good News Publishers. ESV® Text Edition: 2007. The ESV® text has been reproduced in cooperation with and by permission of Good News Publishers. Unauthorized reproduction of this publication is prohibited. All rights reserved.",
                       "The ESV® Bible (The Holy Bible, English Standard Version®) is adapted from the Revised Standard Version of the Bible, copyright Division of Christian Education of the National Council of the Churches of Christ in the U.S.A. All rights reserved.",
                       "",
                       "English Standard Version, ESV, and the ESV logo are registered trademarks of Good News Publishers. Used by permission."}
        End If
    End Function
    Public Overloads Function copyrightFull() As String()
        If program.language Is cLanguages.Spanish Then
            Return {
        "Texto bíblico: Reina-Valera 1960 ® © Sociedades Bíblicas en América Latina, 1960. Renovado © Sociedades Bíblicas Unidas, 1988. Utilizado con permiso. Reina-Valera 1960® es una marca registrada de Sociedades Bíblicas Unidas, y se puede usar solamente bajo licencia."}
        Else
            Dim shortNote() As String = copyright()
            Dim longNote() As String = {
"",
"The ESV text may be quoted in written, visual, or electronic form up to and inclusive of five hundred (500) consecutive verses without express written permission of the publisher, provided that the verses quoted do not amount to more than one-half of any one book of the Bible or its equivalent measured in bytes and provided that the verses quoted do not account for fifty percent (50%) or more of the total text of the work in which they are quoted.",
"The ESV text may be quoted for audio use (audio cassettes, CD’s, audio television) up to two hundred fifty (250) verses without express written permission of the publisher, provided that the verses quoted do not amount to more than one-half of any one book of the Bible or its equivalent measured in bytes and provided that the verses quoted do not account for fifty percent (50%) or more of the total text of the work in which they are quoted.",
"Notice of copyright must appear as follows on the title page or copyright page of printed works quoting from the ESV, or in a corresponding location when the ESV is quoted in other media: ",
"""Scripture quotations are from the ESV® Bible (The Holy Bible, English Standard Version®), copyright © 2001 by Crossway Bibles, a publishing ministry of Good News Publishers. Used by permission. All rights reserved.""",
"When more than one translation is quoted in printed works or another media, the foregoing notice of copyright should begin as follows:",
"""Unless Otherwise indicated, all Scriptures are from … [etc.]"", or,",
"""Scripture quotations marked ESV are from . . . [etc.].""",
"The ""ESV"" and ""English Standard Version"" are registered trademarks of Good News Publishers. Use of either trademark beyond the use described in this Permission Notice requires the permission of Good News Publishers.",
"When quotations from the ESV text are used in non-saleable media, such as church bulletins, orders of services, posters, transparencies, or similar media, a complete copyright notice is not required, but the initials (ESV) must appear at the end of a quotation.",
"Publication of any commentary or other Biblical reference work produced for commercial sale that uses the English Standard Version must include written permission for the use of the ESV text.",
"Permission requests that exceed the above guidelines must be directed to: Good News Publishers, Attn: Bible Rights, 1300 Crescent Street, Wheaton, Ill. 60187.",
"Permission requests for use within the UK and EU that exceed the above guidelines must be directed to: HarperCollins Religious, 77-85 Fulham Palace Road, Hammersmith, London, W6 8JB, England."}
            ' The upper bound is total length minus one, so the 4 short lines and 13 long lines
            ' give a 17-element array, with the long notice copied starting at index 4.
            Dim full(shortNote.Count + longNote.Count - 1) As String
            shortNote.CopyTo(full, 0)
            longNote.CopyTo(full, shortNote.Length)
            Return full
        End If
    End Function

    ''' <summary>
    ''' Shuffles a list in place
    ''' </summary>
    ''' <param name="list"></param>
    Public Sub shuffleList(ByRef list As IList)
        ' rnd must be assigned before any shuffle or generation, since no constructor sets it.
        ' Next(i + 1) returns 0 to i, so an element may also stay in its slot. Lists of 0 or 1
        ' items are left unchanged.
        For loops As Integer = 1 To 3
            ' Each pass walks i upward and swaps slot i with a random slot r from 0 to i; each
            ' later pass starts from the order the previous pass left.
            For i = 1 To list.Count - 1
                Dim r = rnd.Next(i + 1)
                Dim t = list(i)
                list(i) = list(r)
                list(r) = t
            Next
        Next
    End Sub
    ''' <summary>
    ''' Assigns a single question to a passed quintile.
    ''' NOTE: this must be called in the exact same manner on one of the three meet copies
    ''' </summary>
    ''' <param name="quintile"></param>
    ''' <param name="chapter"></param>
    ''' <param name="age"></param>
    Friend Sub getChapterQuestion(ByRef quintile As cQuintile, ByVal chapter As cChapter, ByVal age As eMaterialAge)
        Dim q As cQuestion = Nothing
        Dim isQuote As Boolean = False
        Dim attempts As Integer = 0
        Do While IsNothing(q)
            attempts += 1
            If attempts > 1 Then Throw New ArgumentException("Too many attempts to find suitable questions and quotes")
            If program.quotePercent > 99 Then
                isQuote = True
            Else
                If quintile.quotes < quintile.targetQuotes Then
                    Dim futureQuestions As Integer = quintile.targetQuestions - quintile.questions.Count
                    Dim stillNeeded As Integer = quintile.targetQuotes - quintile.quotes
                    Dim mustBe = futureQuestions <= stillNeeded
                    Dim chance = CInt(100 * ((quintile.targetQuotes / quintile.targetQuestions) * 1.5))
                    If mustBe Or rnd.Next(100) < chance Then isQuote = True
                End If
            End If

            ' Chapters marked quote-unrestricted ignore isQuote and draw from all available verses
            ' and questions. The quote tallies are not changed on this path, even when the
            ' question drawn is a quote.
            If chapter.isQuoteUnrestricted Then
                'choose any available non quote verse in the chapter and use any of its questions
                Dim verseList = chapter.stillAvailableVerses(age)
                If verseList.Count = 0 Then Throw New ArgumentException("Not enough questions available (" & chapter.key & ")")
                Dim v As Integer = rnd.Next(verseList.Count)
                Dim thisVerse = verseList(v)
                Dim questionList = thisVerse.stillAvailableQuestions(age)
                Dim i As Integer = rnd.Next(questionList.Count)
                q = questionList(i)
                'end of isQuoteUnrestricted
            ElseIf isQuote Then
                If quintile.quotes = quintile.targetQuotes Then
                End If
                'grab the first available quote verse and its question
                Dim verseList = chapter.stillAvailableQuoteVerses(age)
                If verseList.Count = 0 Then Throw New ArgumentException("Not enough quotes available (" & chapter.key & ")")
                Dim v As Integer = rnd.Next(verseList.Count)
                Dim thisVerse = verseList(v)
                ' Index 0 is the verse's quote question because newCommon adds it before any
                ' dynamic question.
                q = thisVerse.questions(0)
                _quoteCount += 1
                ' Only this branch advances the quintile's quote tally, which the forced-quote
                ' test above reads on later calls.
                quintile.quotes += 1
                If quintile.quotes > quintile.targetQuotes Then
                End If
            Else
                'choose any available non quote verse in the chapter and use any of its questions
                Dim verseList = chapter.stillAvailableNonQuoteVerses(age)
                If verseList.Count = 0 Then Throw New ArgumentException("Not enough questions available (" & chapter.key & ")")
                Dim v As Integer = rnd.Next(verseList.Count)
                Dim thisVerse = verseList(v)
                Dim questionList = thisVerse.stillAvailableNonQuoteQuestions(age)
                Dim i As Integer = rnd.Next(questionList.Count)
                q = questionList(i)
            End If
        Loop
        ' inUse marks the question as taken for this meet; generateQuizMeet clears every flag
        ' before it starts placing questions.
        q.inUse = True
        quintile.questions.Add(q)
        _generatedCount += 1
    End Sub

    ''' <summary>
    ''' Places the chapter's planned count for this age one at a time, moving quintileIndex on by
    ''' quintileSkipCount after each question. For 20 quintiles and a skip of 7, the order is 0, 7,
    ''' 14, 1, 8 and so on. One subtraction is enough to wrap because every skip value chosen in
    ''' generateQuizMeet is below the quintile count. quintileIndex is ByRef, so the next chapter
    ''' continues from where this one stopped.
    ''' </summary>
    Friend Sub getChapterQuestions(ByRef quintiles() As cQuintile, ByRef quintileIndex As Integer, ByVal quintileSkipCount As Integer, ByVal chapter As cChapter, ByVal age As eMaterialAge)
        Dim questionCount = 0
        If age = eMaterialAge.isNew Then
            questionCount = chapter._questionCountNew
        Else
            questionCount = chapter._questionCountOld
        End If
        For question = 0 To questionCount - 1
            getChapterQuestion(quintiles(quintileIndex), chapter, age)
            quintileIndex += quintileSkipCount
            If quintileIndex > quintiles.Count - 1 Then quintileIndex -= quintiles.Count
        Next
    End Sub
    ''' <summary>
    ''' Returns a list of tests each of which is a list of the questions in the meet for the given number of tests and questions per test.
    ''' The tests in the meet have 5 segments or questions per test.
    ''' The result accounts for a weighting factor favoring new material over history.
    ''' </summary>
    ''' <param name="meetQuizCount">Number of tests in the resultant meet</param>
    ''' <param name="quizQuestionCount">Total number of questions on each test in the meet must equal cMaterial.quizSegments = currently 5</param>
    ''' <param name="newPercentage">Expected percentage of questions that should be new in the resultant meet</param>
    Public Function generateQuizMeet(ByVal meetQuizCount As Integer, ByVal quizQuestionCount As Integer, ByVal newPercentage As Integer) As List(Of List(Of cQuestion))
        Dim totalNewCount As Integer = CInt(Me(eMaterialAge.isNew))
        Dim totalOldCount As Integer = CInt(Me(eMaterialAge.isOld))
        Dim newP As Double = newPercentage
        ' No new material forces an all-old meet and no old material an all-new one; otherwise a
        ' value above 1 is read as a percentage, so 70 becomes 0.7.
        If totalNewCount = 0 Then
            newP = 0
        ElseIf totalOldCount = 0 Then
            newP = 1
        Else
            If newP > 1 Then newP = newP / 100
        End If
        Dim count As Integer = meetQuizCount * quizQuestionCount
        ' For 4 quizzes of 20 questions and 0.7 new, count is 80, CInt rounding of 80 * 0.3 gives
        ' 24 old, and new takes the remaining 56, so the two always add up to count.
        Dim generateOldCount As Integer = count * (1 - newP)
        Dim generateNewCount As Integer = count - generateOldCount
        Dim chapters As New List(Of cChapter)
        For Each book As cBook In books()
            For Each chapter In book.chapters()
                chapters.Add(chapter)
            Next
        Next
        ' Shuffling the chapters changes which chapters receive the rounding extras below and
        ' where each chapter lands in the quintile stride.
        shuffleList(chapters)
        Dim currentNew As Double = 0
        Dim currentOld As Double = 0
        For Each chapter In chapters
            ' Each chapter's share is floored, and the dropped fractions build up in currentNew
            ' and currentOld. When the carry passes 0.99999, which allows for floating-point
            ' error, the current chapter gets one more question. With 3 chapters of equal size and
            ' 56 new questions, each share is 18.667: the first gets 18 (carry 0.667), the second
            ' 19 (carry 0.333) and the third 19 (carry 1.0), for a total of 56.
            If totalNewCount > 0 Then chapter.percentOfNewMaterial = chapter.wordCount(eMaterialAge.isNew) / totalNewCount
            If totalOldCount > 0 Then chapter.percentOfOldMaterial = chapter.wordCount(eMaterialAge.isOld) / totalOldCount
            chapter._questionCountNew = Math.Floor(chapter.percentOfNewMaterial * generateNewCount)
            chapter._questionCountOld = Math.Floor(chapter.percentOfOldMaterial * generateOldCount)
            currentNew += (chapter.percentOfNewMaterial * generateNewCount) - chapter._questionCountNew
            currentOld += (chapter.percentOfOldMaterial * generateOldCount) - chapter._questionCountOld
            If currentNew > 0.99999 Then
                chapter._questionCountNew += 1
                currentNew -= 1
            End If
            If currentOld > 0.99999 Then
                chapter._questionCountOld += 1
                currentOld -= 1
            End If

            ' Clears inUse on every question so picks from an earlier meet don't count as taken in
            ' this one.
            For Each verse In chapter.verses
                For Each question In verse.questions
                    question.inUse = False
                Next
            Next
        Next
        Dim quintiles As Integer = quizSegments * meetQuizCount
        Dim quintileSkipCount As Integer = 0
        ' A stride of meetQuizCount + 1 shares the factor 5 with the 5 × meetQuizCount quintiles
        ' exactly when meetQuizCount is 4, 9, 14 or 19, and would then visit only some quintiles.
        ' Those counts get a stride with no common factor, so the stride reaches every quintile.
        Select Case meetQuizCount
            Case 4
                quintileSkipCount = 7
            Case 9
                quintileSkipCount = 11
            Case 14
                quintileSkipCount = 17
            Case 19
                quintileSkipCount = 21
            Case Else
                quintileSkipCount = meetQuizCount + 1
        End Select
        Dim quintileIndex As Integer = 0
        ' This equals quizQuestionCount / quizSegments; 20 questions per quiz gives 4 per
        ' quintile.
        Dim questionsPerQuintile As Integer = count / quintiles
        Dim meet(quintiles - 1) As cQuintile
        Dim quintileQuotes As Double = 0
        For quiz = 0 To meetQuizCount - 1
            quintileIndex = 0
            Do
                ' Segments of the same quiz lie meetQuizCount slots apart, so quiz 1 of a 4-quiz
                ' meet owns quintiles 1, 5, 9, 13 and 17.
                Dim quintile As Integer = (meetQuizCount * quintileIndex) + quiz
                ' Quote targets use a running remainder that is not reset between quizzes. With 4
                ' questions at 0.1, the running value goes 0.4 (target 0), then 0.8 (target 1,
                ' leaving -0.2), then 0.2 (target 0), so fractional quotes even out across the
                ' meet.
                quintileQuotes += questionsPerQuintile * requestedQuotePercent
                meet(quintile) = New cQuintile(quiz, quintileIndex, questionsPerQuintile, CInt(quintileQuotes))
                quintileQuotes -= CInt(quintileQuotes)
                quintileIndex += 1
            Loop Until quintileIndex > quizSegments - 1
        Next
        ' quintileIndex was reused as the segment counter above and must restart at 0 before
        ' chapters are placed.
        quintileIndex = 0
        For Each chapter In chapters
            ' Old questions are placed before new ones for each chapter, and both continue the
            ' same stride.
            getChapterQuestions(meet, quintileIndex, quintileSkipCount, chapter, eMaterialAge.isOld)
            getChapterQuestions(meet, quintileIndex, quintileSkipCount, chapter, eMaterialAge.isNew)
        Next
        For i = 0 To meet.Count - 1
            Dim quintile = meet(i)
            Dim bestShuffle As New List(Of cQuestion)
            Dim bestShuffleScore As Integer = Integer.MaxValue
            ' The best of 20 shuffles is kept, scoring neighbouring pairs by same book (1), same
            ' chapter (2), same verse (3) and both quotes (4). The first shuffle is always kept
            ' because the score starts at MaxValue.
            For shuffleLoop = 1 To 20
                ' Each shuffle starts from the order the previous one left, not from the placement
                ' order.
                shuffleList(quintile.questions)
                Dim score As Integer = 0
                For s = 1 To quintile.questions.Count - 1
                    Dim q1 = quintile.questions(s)
                    Dim q2 = quintile.questions(s - 1)
                    If q1.verse.chapter.book Is q2.verse.chapter.book Then score += 1
                    If q1.verse.chapter Is q2.verse.chapter Then score += 2
                    If q1.verse Is q2.verse Then score += 3
                    If q1.isQuote And q2.isQuote Then score += 4
                Next
                ' The comparison is strict, so among equal scores the earliest shuffle is kept;
                ' bestShuffle holds a copy, and the final assignment replaces the quintile's list
                ' with that copy.
                If score < bestShuffleScore Then
                    bestShuffle.Clear()
                    bestShuffle.AddRange(quintile.questions)
                    bestShuffleScore = score
                End If
            Next
            quintile.questions = bestShuffle
        Next

        Dim lm As New List(Of List(Of cQuestion))
        For quiz = 0 To meetQuizCount - 1
            Dim lq As New List(Of cQuestion)
            For segment As Integer = 0 To quizSegments - 1
                ' Rejoins each quiz's quintiles in segment order; in a 4-quiz meet, quiz 0 takes
                ' quintiles 0, 4, 8, 12 and 16.
                lq.AddRange(meet(meetQuizCount * segment + quiz).questions)
            Next
            lm.Add(lq)
        Next
        Return lm
    End Function

    ''' <summary>
    ''' Uses only verses whose age is isNew. With quotesOnly, each verse adds its available quote
    ''' question and is skipped when that is Nothing; otherwise every question of the verse is
    ''' added, quotes included. No inUse flag is set or cleared, and rnd must be set for the final
    ''' shuffle.
    ''' </summary>
    Public Function generatePracticeQuiz(ByVal quotesOnly As Boolean) As List(Of cQuestion)
        Dim practiceQuiz As New List(Of cQuestion)
        For Each book As cBook In books()
            For Each chapter In book.chapters()
                For Each verse In chapter.verses
                    If verse.age = eMaterialAge.isNew Then
                        If quotesOnly Then
                            Dim ques = verse.stillAvailableQuoteQuestion(eMaterialAge.isNew)
                            If Not ques Is Nothing Then practiceQuiz.Add(ques)
                        Else
                            practiceQuiz.AddRange(verse.questions)
                        End If
                    End If
                Next
            Next
        Next
        shuffleList(practiceQuiz)
        Return practiceQuiz
    End Function


End Class
