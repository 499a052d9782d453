''' <summary>
''' Keeps the program's shared state and helpers. init opens the database, and three updateMaterial
''' overloads swap the current question material, loading it from a search folder, from a stream, or
''' from a ready object. The RTF builders turn question and answer text into colored rich text; they
''' rely on stripAndSplitText to cut text into letter runs and single separators, and on an
''' underline mode that compares words against a verse word list. Exceptions go to the Windows event
''' log, and USB drive roots are found through WMI. Settings, team names and material files travel
''' together in one XML file through paired Encode/Extract helpers.
''' </summary>
Module modMain

    Private Const WM_SETREDRAW As Integer = 11

    Public Sub init()

        ' Open the database
        cDb.open()

    End Sub

    ''' <summary>
    ''' The current material, shared with the rest of the program. Each updateMaterial overload
    ''' replaces it, and the folder-based overload leaves it Nothing when it finds no usable file.
    ''' </summary>
    Public material As Material.cMaterial
    Public omitBookName As Boolean = False
    ''' <summary>
    ''' Every updateMaterial overload sets this True once material is assigned. Only the
    ''' folder-based overload resets it to False, which it does at its start.
    ''' </summary>
    Public materialHasQuestions As Boolean = False
    ''' <summary>
    ''' Clears material first, so every early exit leaves material Nothing and materialHasQuestions
    ''' False. Here programCode is a numeric index into cPrograms.programs(), and a value CInt
    ''' cannot convert, or an index past the list, exits quietly.
    ''' </summary>
    Public Sub updateMaterial(ByVal programCode As String, ByVal searchPath As String)
        material = Nothing
        materialHasQuestions = False
        If programCode = "" Or searchPath = "" Then Exit Sub
        Dim program As Material.cProgram
        Try
            ' CInt rounds a decimal string to the nearest integer, with halves going to even, so
            ' "1.5" and "2.5" both select index 2. ElementAtOrDefault also yields Nothing for a
            ' negative index, and the next check turns that into an exit.
            program = Global.Material.cPrograms.programs().ElementAtOrDefault(CInt(programCode))
        Catch ex As Exception
            Exit Sub
        End Try
        If program Is Nothing Then Exit Sub
        ' Collects the revisions whose files match material<suffix>.*.xml in searchPath, keyed by
        ' Date in ascending order.
        Dim revisions As SortedList(Of Date, Material.cRevision) = Global.Material.cMaterial.revisions("material" & program.materialSuffix & ".*.xml", searchPath)
        If revisions.Count = 0 Then Exit Sub
        ' The last key is the latest date, so the newest revision is loaded; of two revisions, the
        ' later-dated one is used.
        material = New Material.cMaterial(program, revisions(revisions.Keys(revisions.Count - 1)))
        materialHasQuestions = True
    End Sub
    ''' <summary>
    ''' Here programCode is a code looked up by cPrograms.program, not a numeric index as in the
    ''' folder overload, and an empty code falls back to "Sr". material is assigned only after the
    ''' constructor returns, so if the lookup or the construction throws, the previous material and
    ''' flag stay as they were.
    ''' </summary>
    Public Sub updateMaterial(ByVal programCode As String, ByVal materialStream As IO.Stream)
        If programCode = "" Then programCode = "Sr"
        Dim program As Material.cProgram = Global.Material.cPrograms.program(programCode)
        material = New Material.cMaterial(program, materialStream)
        materialHasQuestions = True
    End Sub
    ''' <summary>
    ''' Installs an already built material without reading any file. The flag becomes True whether
    ''' or not newMaterial is Nothing.
    ''' </summary>
    Public Sub updateMaterial(ByVal programCode As String, ByRef newMaterial As Material.cMaterial)
        If programCode = "" Then programCode = "Sr"
        Dim program As Material.cProgram = Global.Material.cPrograms.program(programCode)
        material = newMaterial
        materialHasQuestions = True
    End Sub

#Region "RTF builders"

    ''' <summary>
    ''' Builds one RTF document for a question: a header naming the font, a color table, then one
    ''' hanging-indent paragraph that starts with the reference and continues with the question
    ''' pieces from stripAndSplitText. Parentheses and square brackets decide the colors, and the
    ''' underline mode decides which pieces are underlined. question is passed ByRef but is not
    ''' changed here.
    ''' </summary>
    Function buildQuestionRtf(ByVal reference As String, ByRef question As String, ByVal versePieces() As String, ByVal brightColor As Color, ByVal darkColor As Color, ByVal alternateBrightColor As Color, ByVal alternateDarkColor As Color, ByVal font As Font, ByVal underline As String, Optional ByVal wasRead As Boolean = False, Optional ByVal isBad As Boolean = True) As String
        Dim result As New System.Text.StringBuilder
        Dim pieces() As String = stripAndSplitText(question, False)

        '{\rtf1\ansi\ansicpg1252\deff0\deflang1033{\fonttbl{\f0\fnil\fcharset0 Arial;}{\f1\fnil\fcharset0 Calibri;}}
        '{\colortbl ;\red255\green242\blue204;\red119\green73\blue110;} 
        '
        '\viewkind4\li190\fi-190\fs20\cf1 -- 1 Cor. 15:3-8 note --- OR -- 1 boo This is the note.\ul This\ul0  is the note.\par
        'Here is the second\b0  line of the note.}
        result.Append("{\rtf1\ansi\ansicpg1252\deff0\deflang1033")
        result.Append("{\fonttbl{\f0\fnil\fcharset0 ")
        result.Append(font.FontFamily.Name)
        result.Append(";}}")
        ' Color table entries are numbered from 1 in order: brightColor is 1, darkColor 2, a fixed
        ' pure red 3, alternateBrightColor 4 and alternateDarkColor 5. The ";" right after
        ' \colortbl leaves entry 0 as the default color.
        result.Append("{\colortbl ;")
        result.Append("\red")
        result.Append(brightColor.R.ToString)
        result.Append("\green")
        result.Append(brightColor.G.ToString)
        result.Append("\blue")
        result.Append(brightColor.B.ToString)
        result.Append(";")
        result.Append("\red")
        result.Append(darkColor.R.ToString)
        result.Append("\green")
        result.Append(darkColor.G.ToString)
        result.Append("\blue")
        result.Append(darkColor.B.ToString)
        result.Append(";")
        result.Append("\red255\green0\blue0;")
        result.Append("\red")
        result.Append(alternateBrightColor.R.ToString)
        result.Append("\green")
        result.Append(alternateBrightColor.G.ToString)
        result.Append("\blue")
        result.Append(alternateBrightColor.B.ToString)
        result.Append(";")
        result.Append("\red")
        result.Append(alternateDarkColor.R.ToString)
        result.Append("\green")
        result.Append(alternateDarkColor.G.ToString)
        result.Append("\blue")
        result.Append(alternateDarkColor.B.ToString)
        result.Append(";")

        result.Append("}")

        ' \li190\fi-190 indents the paragraph 190 twips and pulls the first line back by the same
        ' amount, so wrapped lines of the question line up under the text after the reference.
        result.Append("\viewkind4\li190\fi-190\fs")
        ' \fs counts half-points, so the size is doubled: a 10-point font gives \fs20, and 10.25
        ' points gives 20.5, which CInt rounds to even, also \fs20.
        result.Append(CInt(font.Size * 2).ToString)
        result.Append("\cf1 ")

        If isBad Then result.Append("BAD...")
        ' When wasRead is set, only the reference is struck through; \strike0 ends the strike
        ' before the question text starts.
        If wasRead Then result.Append("\strike ")
        result.Append(reference)
        If wasRead Then result.Append("\strike0 ")
        result.Append(" ")

        ' Set after a bracket is turned into "?". It stays set until the next "?" piece arrives,
        ' however far away, and that piece is then dropped.
        Dim skipNextQuestionMark As Boolean = False
        ' True between "[" and "]", so parentheses inside a bracketed part use colors 5 and 4
        ' instead of 2 and 1.
        Dim needsAlternateColor As Boolean = False

        For Each piece As String In pieces
            If piece = "?" And skipNextQuestionMark Then
                piece = ""
                skipNextQuestionMark = False
            End If
            If piece = " " Then
                result.Append(piece)

            ElseIf piece = "." Then
                result.Append(piece)

            ElseIf piece = "" Then
                ' Empty pieces come from stripAndSplitText when two separators are adjacent.
                ' Skipping them here also keeps the Asc test below from receiving an empty string,
                ' for which Asc raises an error.
                Continue For

            ElseIf piece = "(" Then
                ' An opening parenthesis switches to the dark color before it is written, so the
                ' parenthesis and its contents appear dark. The closing one is written first and
                ' then the color returns, to 1 normally or to 4 inside brackets.
                If needsAlternateColor Then
                    result.Append("\cf5 ")
                    result.Append(piece)

                Else
                    result.Append("\cf2 ")
                    result.Append(piece)

                End If

            ElseIf piece = ")" Then
                If needsAlternateColor Then
                    result.Append(piece)
                    result.Append("\cf4 ")

                Else
                    result.Append(piece)
                    result.Append("\cf1 ")

                End If

            ElseIf piece = "[" Then
                ' Trace for "a [b]": the pieces are a, space, empty, [, b, ]. Shortening the
                ' builder by one character drops the space, "[" becomes "?" followed by color 4,
                ' and "]" becomes "?" followed by color 1. The text then reads a?b? with b in the
                ' alternate bright color. The character dropped is whatever was appended last,
                ' which need not be a space.
                result.Length -= 1
                result.Append("?\cf4 ")
                needsAlternateColor = True
                skipNextQuestionMark = True

            ElseIf piece = "]" Then
                result.Append("?\cf1 ")
                needsAlternateColor = False
                skipNextQuestionMark = True


            ElseIf piece = "OR" Then
                ' Only the exact uppercase run "OR" starts a new paragraph, written with three
                ' leading spaces; a lowercase "or" is handled as an ordinary word.
                result.Append("\par   OR")

            ElseIf Asc(piece) = 147 Or Asc(piece) = 148 Then ' Weird quotations
                ' Pieces whose first character has Asc code 147 or 148 are written without any
                ' underline handling.
                result.Append(piece)

            Else
                Dim lowerPiece As String = piece.ToLower
                ' underline selects the mode: "None" never underlines, "Not" underlines pieces
                ' missing from versePieces, and any other value underlines pieces found in it. The
                ' test uses the lowercased piece with an exact match, so only lowercase entries in
                ' versePieces can match. "?" is never underlined. Other single separators such as
                ' "," go through the same test, so in "Not" mode they are underlined unless
                ' listed.
                If underline = "None" Then
                ElseIf underline = "Not" Then
                    If Not versePieces.Contains(lowerPiece) And piece <> "?" Then
                        result.Append("\ul ")
                    End If
                Else
                    If versePieces.Contains(lowerPiece) And piece <> "?" Then
                        result.Append("\ul ")
                    End If
                End If
                result.Append(piece)
                If underline = "None" Then
                ElseIf underline = "Not" Then
                    If Not versePieces.Contains(lowerPiece) And piece <> "?" Then
                        result.Append("\ul0 ")
                    End If
                Else
                    If versePieces.Contains(lowerPiece) And piece <> "?" Then
                        result.Append("\ul0 ")
                    End If
                End If
            End If
        Next
        ' Closes the single paragraph and the document group opened by the header.
        result.Append("\par }")
        Return result.ToString


    End Function

    ''' <summary>
    ''' Builds an RTF list of answers, one bullet paragraph per alternative, with parenthesized
    ''' parts in the dark color. A trailing (*FF* ...) part of the last answer is split off onto its
    ''' own line, without a bullet and in color 3.
    ''' </summary>
    Function buildAnswerRtf(ByRef answerText As String, ByVal brightColor As Color, ByVal darkColor As Color, ByVal font As Font) As String
        Dim result As New System.Text.StringBuilder
        ' answerText is ByRef, so the caller's string keeps the " OR " to "|" replacement after
        ' the call.
        answerText = answerText.Replace(" OR ", "|")
        ' Split always returns at least one element, so lastAnswer exists even for an empty
        ' answerText, which yields one empty bullet line. A "|" already present in the text also
        ' starts a new answer.
        Dim answers As New ArrayList(answerText.Split("|"c))
        Dim lastAnswer As String = answers.Item(answers.Count - 1)
        Dim FirstFloorIndex As Integer = lastAnswer.IndexOf("(*FF*")
        Dim FFseen As Boolean = False
        ' The marker is used only when it is not at position 0. Trace: the last answer "Rome (*FF*
        ' the city)" has the marker at 5. FFanswer becomes "*FF* the city)", loses its final
        ' character, and is added as "FF:  the city", while the last answer is cut to "Rome ".
        If FirstFloorIndex > 0 Then
            Dim FFanswer As String = lastAnswer.Substring(FirstFloorIndex + 1)

            ' Strip off ending ")"
            FFanswer = FFanswer.Remove(FFanswer.Length - 1)
            answers.Add(FFanswer.Replace("*FF*", "FF: "))

            ' Strip off "(*FF*" from last answer
            answers.Item(answers.Count - 2) = lastAnswer.Remove(FirstFloorIndex)
            FFseen = True
        End If

        result.Append("{\rtf1\ansi\ansicpg1252\deff0\deflang1033")
        result.Append("{\fonttbl{\f0\fnil\fcharset0 ")
        result.Append(font.FontFamily.Name)
        result.Append(";}}")
        result.Append("{\colortbl ;")
        result.Append("\red")
        result.Append(brightColor.R.ToString)
        result.Append("\green")
        result.Append(brightColor.G.ToString)
        result.Append("\blue")
        result.Append(brightColor.B.ToString)
        result.Append(";")
        result.Append("\red")
        result.Append(darkColor.R.ToString)
        result.Append("\green")
        result.Append(darkColor.G.ToString)
        result.Append("\blue")
        result.Append(darkColor.B.ToString)
        result.Append(";")
        ' Index 3 is a fixed color used for the split-off FF line.
        result.Append("\red0\green112\blue192;")
        result.Append("}")

        result.Append("\viewkind4\li190\fi-190\fs")
        result.Append(CInt(font.Size * 2).ToString)
        For i As Integer = 0 To answers.Count - 1
            ' The FF line can only be the last entry, and only when the marker was found.
            If FFseen And i = answers.Count - 1 Then
                result.Append("\cf3 ")
            Else
                result.Append("\cf1 ")
                result.Append("• ")
            End If
            For Each c As Char In answers.Item(i)
                ' Characters are copied one by one. "(" switches to color 2 before it is written,
                ' and ")" switches back after it, to 3 on the FF line and to 1 elsewhere, so each
                ' parenthesized part, parentheses included, is dark.
                If c = "(" Then
                    result.Append("\cf2 ")
                End If
                result.Append(c)
                If c = ")" Then
                    If FFseen And i = answers.Count - 1 Then
                        result.Append("\cf3 ")
                    Else
                        result.Append("\cf1 ")
                    End If
                End If
            Next
            result.Append("\par")
        Next
        result.Append("}")
        Return result.ToString
    End Function

    ''' <summary>
    ''' A variant of buildAnswerRtf without FF handling. It tokenizes each answer with
    ''' stripAndSplitText and applies the same underline modes as buildQuestionRtf. As there,
    ''' answerText is ByRef and keeps the " OR " to "|" replacement.
    ''' </summary>
    Function buildAnswerRtf2(ByRef answerText As String, ByVal versePieces() As String, ByVal brightColor As Color, ByVal darkColor As Color, ByVal font As Font, ByVal underline As String) As String
        Dim result As New System.Text.StringBuilder
        answerText = answerText.Replace(" OR ", "|")
        Dim answers As New ArrayList(answerText.Split("|"c))
        result.Append("{\rtf1\ansi\ansicpg1252\deff0\deflang1033")
        result.Append("{\fonttbl{\f0\fnil\fcharset0 ")
        result.Append(font.FontFamily.Name)
        result.Append(";}}")
        result.Append("{\colortbl ;")
        result.Append("\red")
        result.Append(brightColor.R.ToString)
        result.Append("\green")
        result.Append(brightColor.G.ToString)
        result.Append("\blue")
        result.Append(brightColor.B.ToString)
        result.Append(";")
        result.Append("\red")
        result.Append(darkColor.R.ToString)
        result.Append("\green")
        result.Append(darkColor.G.ToString)
        result.Append("\blue")
        result.Append(darkColor.B.ToString)
        result.Append(";")
        result.Append("}")

        result.Append("\viewkind4\li190\fi-190\fs")
        result.Append(CInt(font.Size * 2).ToString)

        For Each answer As String In answers
            ' Each answer gets its own bullet paragraph in color 1; the color table here has only
            ' entries 1 and 2.
            Dim pieces() As String = stripAndSplitText(answer, False)
            result.Append("\cf1 ")
            result.Append("• ")
            For Each piece As String In pieces
                If piece = " " Then
                    result.Append(piece)

                ElseIf piece = "." Then
                    result.Append(piece)

                ElseIf piece = "" Then
                    Continue For

                ElseIf piece = "(" Then
                    result.Append("\cf2 ")
                    result.Append(piece)

                ElseIf piece = ")" Then
                    result.Append(piece)
                    result.Append("\cf1 ")

                ElseIf Asc(piece) = 147 Or Asc(piece) = 148 Then
                    result.Append(piece)

                ElseIf Not (piece >= "a" And piece <= "zz" Or piece >= "A" And piece <= "ZZ") Then
                    result.Append(piece)
                Else
                    Dim lowerPiece As String = piece.ToLower
                    If underline = "None" Then
                    ElseIf underline = "Not" Then
                        If Not versePieces.Contains(lowerPiece) Then
                            result.Append("\ul ")
                        End If
                    Else
                        If versePieces.Contains(lowerPiece) Then
                            result.Append("\ul ")
                        End If
                    End If
                    result.Append(piece)
                    If underline = "None" Then
                    ElseIf underline = "Not" Then
                        If Not versePieces.Contains(lowerPiece) Then
                            result.Append("\ul0 ")
                        End If
                    Else
                        If versePieces.Contains(lowerPiece) Then
                            result.Append("\ul0 ")
                        End If
                    End If

                End If
            Next
            result.Append("\par")
        Next
        ' Closes the document group opened by the header.
        result.Append(" }")
        Return result.ToString
    End Function

#End Region

    ''' <summary>
    ''' Cuts text into runs of ASCII letters and single non-letter characters. Every non-letter
    ''' first flushes the current run, even an empty one, and then adds itself, so "Hi, you" gives
    ''' "Hi", ",", "", " ", "you"; callers skip the empty strings. Digits and accented letters count
    ''' as separators. Empty text returns an empty array, and text that starts with a separator
    ''' begins with an empty string. forceToLower lowercases the letter runs.
    ''' </summary>
    Public Function stripAndSplitText(ByVal text As String, ByVal forceToLower As Boolean) As String()
        Dim pieces As New ArrayList
        Dim piece As New System.Text.StringBuilder
        For Each c As Char In text
            Select Case c >= "a" And c <= "z" Or c >= "A" And c <= "Z"
                Case True
                    If forceToLower Then
                        piece.Append(Char.ToLower(c))
                    Else
                        piece.Append(c)
                    End If
                Case Else
                    pieces.Add(piece.ToString)
                    piece.Length = 0
                    pieces.Add(c.ToString)
            End Select
        Next
        ' Adds the final run, which has no separator after it to flush it.
        If piece.Length > 0 Then
            pieces.Add(piece.ToString)
        End If
        Return pieces.ToArray(GetType(String))
    End Function

#Region "Exception Logging"

    ''' <summary>
    ''' Joins the message and stack trace of the exception and, recursively, of each inner
    ''' exception, with a blank line between levels.
    ''' </summary>
    Private Function fullExceptionMessage(ByVal ex As Exception) As String
        Dim result As String = ex.Message & vbNewLine & ex.StackTrace
        If Not IsNothing(ex.InnerException) Then
            result &= vbNewLine & vbNewLine & fullExceptionMessage(ex.InnerException)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Writes the full exception chain as an Error entry under the event source named below, first
    ''' creating that source, with a log of the same name, if it is absent. Any failure inside,
    ''' including source creation, is swallowed, so the caller never receives an exception from
    ''' logging.
    ''' </summary>
    Public Sub logException(ByVal ex As Exception)
        Try
            Dim logName As String = "ixrovio-FenvaZo"
            If Not EventLog.SourceExists(logName) Then
                EventLog.CreateEventSource(logName, logName)
            End If
            Dim eLog As New EventLog
            eLog.Source = logName
            eLog.WriteEntry(fullExceptionMessage(ex), EventLogEntryType.Error)
        Catch innerEx As Exception
            ' Just ignore problems writing to event log.
        End Try
    End Sub

#End Region

#Region "Flash Drives"

    ''' <summary>
    ''' Returns one list per USB disk drive, holding the directory names WMI associates with that
    ''' drive's logical disks. The walk goes from drive to partition to logical disk to directory.
    ''' </summary>
    Function GetThumbRoots() As List(Of List(Of String))
        Dim results As New List(Of List(Of String))
        Dim sQuery As String = "SELECT * FROM Win32_DiskDrive Where InterfaceType = 'USB'"
        Try
            Using objSearcher As New Management.ManagementObjectSearcher("root\CIMV2", sQuery)

                For Each oReturn As Management.ManagementObject In objSearcher.Get

                    Dim roots As New List(Of String)

                    For Each oReturnPartition As Management.ManagementObject In oReturn.GetRelated("Win32_DiskPartition")

                        For Each oReturnLogic As Management.ManagementObject In oReturnPartition.GetRelated("Win32_LogicalDisk")

                            For Each oReturnDir As Management.ManagementObject In oReturnLogic.GetRelated("Win32_Directory")

                                roots.Add(oReturnDir("Name").ToString)

                            Next

                        Next

                    Next

                    ' Drives with no directory found are left out, so an empty result means no USB
                    ' drive produced any.
                    If roots.Count <> 0 Then results.Add(roots)

                Next

            End Using

        Catch er As Management.ManagementException
            ' Only WMI errors are caught and logged; lists gathered before the error are still
            ' returned.
            logException(er)

        End Try
        Return results
    End Function

#End Region

#Region "Settings Import/Export"

#Region "Encoders & Decoders"

    ''' <summary>
    ''' Stores the font as name and size attributes. The size is converted to text with the current
    ''' culture, and ExtractFontFromXmlNode parses it back with Single.TryParse, which also uses the
    ''' current culture.
    ''' </summary>
    Private Sub EncodeFontAsXmlNode(ByRef xmlDoc As Xml.XmlDocument, ByRef parent As Xml.XmlElement, ByVal nodeName As String, ByVal font As Font)
        Dim childNode As Xml.XmlElement = xmlDoc.CreateElement(nodeName)
        childNode.SetAttribute("name", font.Name)
        childNode.SetAttribute("size", font.Size)
        parent.AppendChild(childNode)
    End Sub
    ''' <summary>
    ''' Each Extract helper finds one node by path and writes target only when every step succeeds.
    ''' A missing node or attribute throws inside the Try, which calls Debugger.Break and leaves
    ''' target unchanged.
    ''' </summary>
    Private Sub ExtractFontFromXmlNode(ByRef xmlDoc As Xml.XmlDocument, ByRef nodePath As String, ByRef target As Font)
        Try
            Dim childNode As Xml.XmlNode = xmlDoc.SelectSingleNode(nodePath)
            Dim name As String = childNode.Attributes("name").InnerText
            Dim size As Single
            ' An unparsable size leaves 0, and New Font then throws for the non-positive size, so
            ' the old font is kept.
            Single.TryParse(childNode.Attributes("size").InnerText, size)
            target = New Font(name, size)
        Catch ex As Exception
            Debugger.Break()
        End Try
    End Sub

    Private Sub EncodeColorAsXmlNode(ByRef xmlDoc As Xml.XmlDocument, ByRef parent As Xml.XmlElement, ByVal nodeName As String, ByVal color As Color)
        Dim childNode As Xml.XmlElement = xmlDoc.CreateElement(nodeName)
        childNode.SetAttribute("R", color.R)
        childNode.SetAttribute("G", color.G)
        childNode.SetAttribute("B", color.B)
        parent.AppendChild(childNode)
    End Sub
    ''' <summary>
    ''' Each color component is parsed separately, and an unparsable one becomes 0. A value outside
    ''' 0-255, such as 300, makes FromArgb throw, which leaves target unchanged.
    ''' </summary>
    Private Sub ExtractColorFromXmlNode(ByRef xmlDoc As Xml.XmlDocument, ByRef nodePath As String, ByRef target As Color)
        Try
            Dim childNode As Xml.XmlNode = xmlDoc.SelectSingleNode(nodePath)
            Dim r As Integer
            Integer.TryParse(childNode.Attributes("R").InnerText, r)

            Dim g As Integer
            Integer.TryParse(childNode.Attributes("G").InnerText, g)

            Dim b As Integer
            Integer.TryParse(childNode.Attributes("B").InnerText, b)
            target = Color.FromArgb(r, g, b)
        Catch ex As Exception
            Debugger.Break()
        End Try
    End Sub

    Private Sub EncodeStringAsXmlNode(ByRef xmlDoc As Xml.XmlDocument, ByRef parent As Xml.XmlElement, ByVal nodeName As String, ByVal value As String)
        Dim childNode As Xml.XmlElement = xmlDoc.CreateElement(nodeName)
        childNode.SetAttribute("value", value)
        parent.AppendChild(childNode)
    End Sub
    Private Sub ExtractStringFromXmlNode(ByRef xmlDoc As Xml.XmlDocument, ByRef nodePath As String, ByRef target As String)
        Try
            Dim childNode As Xml.XmlNode = xmlDoc.SelectSingleNode(nodePath)
            target = childNode.Attributes("value").InnerText
        Catch ex As Exception
            Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' The Boolean is written as "True" or "False" through VB string conversion, and
    ''' Boolean.TryParse reads that form back.
    ''' </summary>
    Private Sub EncodeBooleanAsXmlNode(ByRef xmlDoc As Xml.XmlDocument, ByRef parent As Xml.XmlElement, ByVal nodeName As String, ByVal value As Boolean)
        Dim childNode As Xml.XmlElement = xmlDoc.CreateElement(nodeName)
        childNode.SetAttribute("value", value)
        parent.AppendChild(childNode)
    End Sub
    ''' <summary>
    ''' target is passed straight to TryParse, so a value that does not parse sets it to False
    ''' rather than leaving it unchanged.
    ''' </summary>
    Private Sub ExtractBooleanFromXmlNode(ByRef xmlDoc As Xml.XmlDocument, ByRef nodePath As String, ByRef target As Boolean)
        Try
            Dim childNode As Xml.XmlNode = xmlDoc.SelectSingleNode(nodePath)
            Boolean.TryParse(childNode.Attributes("value").InnerText, target)
        Catch ex As Exception
            Debugger.Break()
        End Try
    End Sub
    Private Sub EncodeIntegerAsXmlNode(ByRef xmlDoc As Xml.XmlDocument, ByRef parent As Xml.XmlElement, ByVal nodeName As String, ByVal value As Integer)
        Dim childNode As Xml.XmlElement = xmlDoc.CreateElement(nodeName)
        childNode.SetAttribute("value", value)
        parent.AppendChild(childNode)
    End Sub
    ''' <summary>
    ''' target is passed straight to TryParse, so a value that does not parse sets it to 0 rather
    ''' than leaving it unchanged.
    ''' </summary>
    Private Sub ExtractIntegerFromXmlNode(ByRef xmlDoc As Xml.XmlDocument, ByRef nodePath As String, ByRef target As Integer)
        Try
            Dim childNode As Xml.XmlNode = xmlDoc.SelectSingleNode(nodePath)
            Integer.TryParse(childNode.Attributes("value").InnerText, target)
        Catch ex As Exception
            Debugger.Break()
        End Try
    End Sub


    ''' <summary>
    ''' Each collection entry has the form "program|selectedVerses", and only its first two parts
    ''' are kept. An entry without "|" throws, which ends the whole export before Save. Nothing is
    ''' written for a Nothing collection.
    ''' </summary>
    Private Sub EncodeSelectedVersesAsXmlNodes(ByRef xmlDoc As Xml.XmlDocument, ByRef parent As Xml.XmlElement, ByVal nodeName As String, ByVal selected As Specialized.StringCollection)
        If selected Is Nothing Then Return
        For Each s As String In selected
            Dim parts() As String = s.Split("|"c)
            Dim program As String = parts(0)
            Dim selectedVerses As String = parts(1)

            Dim childNode As Xml.XmlElement = xmlDoc.CreateElement(nodeName)
            childNode.SetAttribute("program", program)
            childNode.SetAttribute("selectedVerses", selectedVerses)
            parent.AppendChild(childNode)
        Next
    End Sub
    ''' <summary>
    ''' Reads every matching node and rebuilds the "program|selectedVerses" strings. target is
    ''' replaced only after all nodes are read, and when no node matches it becomes an empty
    ''' collection, not Nothing.
    ''' </summary>
    Private Sub ExtractSelectedVersesFromXmlNodes(ByRef xmlDoc As Xml.XmlDocument, ByRef nodePath As String, ByRef target As Specialized.StringCollection)
        Try
            Dim result As New Specialized.StringCollection
            Dim nodeList As Xml.XmlNodeList = xmlDoc.SelectNodes(nodePath)
            For Each childNode As Xml.XmlNode In nodeList
                Dim program As String = childNode.Attributes("program").InnerText
                Dim selectedVerses As String = childNode.Attributes("selectedVerses").InnerText
                result.Add(program & "|" & selectedVerses)
            Next
            target = result
        Catch ex As Exception
            Debugger.Break()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Writes format, team seat and generate settings, the team names from the database, and the
    ''' text of each resources/material*.xml file into one XML document. The document is saved only
    ''' after everything is built, so an exception before Save leaves no file written and shows its
    ''' stack trace in a message box.
    ''' </summary>
    Public Sub exportSettings()
        Try
            Dim sfd As New SaveFileDialog()
            sfd.AddExtension = True
            sfd.AutoUpgradeEnabled = True
            sfd.DefaultExt = "ixrovioQm"
            sfd.FileName = "settings"
            sfd.OverwritePrompt = True
            sfd.Title = "Export ixrovio-FenvaZo settings to file..."
            sfd.ValidateNames = True
            If sfd.ShowDialog() <> DialogResult.OK Then Return
            If sfd.FileName = "" Then Return

            Dim xmlDoc As New Xml.XmlDocument
            Dim root As Xml.XmlElement = xmlDoc.CreateElement("ixrovio-QM")
            xmlDoc.AppendChild(root)

            Dim formatSettings As Xml.XmlElement = xmlDoc.CreateElement("formatSettings")
            root.AppendChild(formatSettings)
            EncodeFontAsXmlNode(xmlDoc, formatSettings, "questionFont", My.Settings.questionFont)
            EncodeColorAsXmlNode(xmlDoc, formatSettings, "questionColor", My.Settings.questionColor)
            EncodeColorAsXmlNode(xmlDoc, formatSettings, "questionInformationColor", My.Settings.questionInformationColor)
            EncodeColorAsXmlNode(xmlDoc, formatSettings, "alternateQuestionColor", My.Settings.alternateQuestionColor)
            EncodeColorAsXmlNode(xmlDoc, formatSettings, "alternateQuestionInformationColor", My.Settings.alternateQuestionInformationColor)
            EncodeFontAsXmlNode(xmlDoc, formatSettings, "answerFont", My.Settings.answerFont)
            EncodeColorAsXmlNode(xmlDoc, formatSettings, "answerColor", My.Settings.answerColor)
            EncodeColorAsXmlNode(xmlDoc, formatSettings, "answerInformationColor", My.Settings.answerInformationColor)
            EncodeStringAsXmlNode(xmlDoc, formatSettings, "seatButtonLabelOccupied", My.Settings.seatButtonLabelOccupied)
            EncodeStringAsXmlNode(xmlDoc, formatSettings, "seatButtonLabelUnoccupied", My.Settings.seatButtonLabelUnoccupied)
            EncodeStringAsXmlNode(xmlDoc, formatSettings, "jumpWinnerLabel", My.Settings.jumpWinnerLabel)
            EncodeBooleanAsXmlNode(xmlDoc, formatSettings, "showOtherQuestions", My.Settings.showOtherQuestions)
            EncodeStringAsXmlNode(xmlDoc, formatSettings, "underlineQuestionWords", My.Settings.underlineQuestionWords)
            EncodeFontAsXmlNode(xmlDoc, formatSettings, "verseFont", My.Settings.verseFont)
            EncodeColorAsXmlNode(xmlDoc, formatSettings, "verseColor", My.Settings.verseColor)
            EncodeColorAsXmlNode(xmlDoc, formatSettings, "quizzerUpColor1st", My.Settings.quizzerUpColor1st)
            EncodeColorAsXmlNode(xmlDoc, formatSettings, "quizzerUpColor2nd", My.Settings.quizzerUpColor2nd)
            EncodeColorAsXmlNode(xmlDoc, formatSettings, "quizzerUpColorNth", My.Settings.quizzerUpColorNth)
            EncodeColorAsXmlNode(xmlDoc, formatSettings, "emptyChairColor", My.Settings.emptyChairColor)

            Dim teamSeatSettings As Xml.XmlElement = xmlDoc.CreateElement("teamSeatSettings")
            root.AppendChild(teamSeatSettings)
            EncodeBooleanAsXmlNode(xmlDoc, teamSeatSettings, "stringIsFromLeft1", My.Settings.stringIsFromLeft1)
            EncodeBooleanAsXmlNode(xmlDoc, teamSeatSettings, "stringIsFromLeft2", My.Settings.stringIsFromLeft2)
            EncodeBooleanAsXmlNode(xmlDoc, teamSeatSettings, "stringIsFromLeft3", My.Settings.stringIsFromLeft3)
            EncodeBooleanAsXmlNode(xmlDoc, teamSeatSettings, "stringIsClosedCircuit1", My.Settings.stringIsClosedCircuit1)
            EncodeBooleanAsXmlNode(xmlDoc, teamSeatSettings, "stringIsClosedCircuit2", My.Settings.stringIsClosedCircuit2)
            EncodeBooleanAsXmlNode(xmlDoc, teamSeatSettings, "stringIsClosedCircuit3", My.Settings.stringIsClosedCircuit3)
            ' Team names are joined with "¡" and the trailing separator is removed, so three teams
            ' A, B and C give "A¡B¡C". importSettings splits on the same character.
            Dim sb As New Text.StringBuilder
            For Each team As cDbTeam In cDb.allTeamsByName.Values
                sb.Append(team.name)
                sb.Append("¡")
            Next
            If sb.Length > 0 Then
                sb.Remove(sb.Length - 1, 1)
            End If
            EncodeStringAsXmlNode(xmlDoc, teamSeatSettings, "teamNames", sb.ToString)

            Dim generateOptions As Xml.XmlElement = xmlDoc.CreateElement("generateOptions")
            root.AppendChild(generateOptions)
            EncodeIntegerAsXmlNode(xmlDoc, generateOptions, "generateProgram", My.Settings.generateProgram)
            EncodeIntegerAsXmlNode(xmlDoc, generateOptions, "generateQuizzesPerMeet", My.Settings.generateQuizzesPerMeet)
            EncodeIntegerAsXmlNode(xmlDoc, generateOptions, "generateQuestionsPerQuiz", My.Settings.generateQuestionsPerQuiz)

            EncodeSelectedVersesAsXmlNodes(xmlDoc, generateOptions, "generateNewMaterialKeys", My.Settings.generateNewMaterialKeys)
            EncodeSelectedVersesAsXmlNodes(xmlDoc, generateOptions, "generateOldMaterialKeys", My.Settings.generateOldMaterialKeys)
            EncodeIntegerAsXmlNode(xmlDoc, generateOptions, "generateNewPercentage", My.Settings.generateNewPercentage)
            EncodeIntegerAsXmlNode(xmlDoc, generateOptions, "generateOldPercentage", My.Settings.generateOldPercentage)
            EncodeStringAsXmlNode(xmlDoc, generateOptions, "updatePrograms", My.Settings.updatePrograms)

            Dim materials As Xml.XmlElement = xmlDoc.CreateElement("materials")
            root.AppendChild(materials)
            ' The folder is relative to the current directory. Each file's full text becomes the
            ' value attribute of an element named after the file, and importSettings uses that
            ' element name as the file name to write back.
            For Each fileInfo As IO.FileInfo In New IO.DirectoryInfo("./resources").GetFiles("material*.xml")
                Dim sr As IO.StreamReader = fileInfo.OpenText
                Dim materialXml As String = sr.ReadToEnd
                sr.Close()
                EncodeStringAsXmlNode(xmlDoc, materials, fileInfo.Name, materialXml)
            Next

            xmlDoc.Save(sfd.FileName)

        Catch ex As Exception
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Reads a file written by exportSettings, from filePath or, when filePath is empty, from an
    ''' open dialog, and applies each setting in turn. Each Extract helper handles its own failures,
    ''' so a missing entry keeps that setting's current value except where TryParse resets it. Other
    ''' exceptions end the import with a message box.
    ''' </summary>
    Public Sub importSettings(ByVal filePath As String)
        Try
            Dim ofd As New OpenFileDialog()
            Dim autoMode As Boolean = False
            If filePath = "" Then
                ofd.AddExtension = True
                ofd.AutoUpgradeEnabled = True
                ofd.CheckFileExists = True
                ofd.DefaultExt = "ixrovioQm"
                ofd.FileName = "settings"
                ofd.Title = "Import ixrovio-FenvaZo settings from file..."
                ofd.ValidateNames = True
                If ofd.ShowDialog() <> DialogResult.OK Then Return
                If ofd.FileName = "" Then Return
                filePath = ofd.FileName
            End If

            Dim xmlDoc As New Xml.XmlDocument
            ' Without a resolver, Load does not fetch external resources the file refers to.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(filePath)
            Dim nodePath As String

            nodePath = "ixrovio-QM/formatSettings/questionFont"
            ' Passing a My.Settings property ByRef copies its value in, then writes the result
            ' back to the property when the call returns.
            ExtractFontFromXmlNode(xmlDoc, nodePath, My.Settings.questionFont)
            nodePath = "ixrovio-QM/formatSettings/questionColor"
            ExtractColorFromXmlNode(xmlDoc, nodePath, My.Settings.questionColor)
            nodePath = "ixrovio-QM/formatSettings/questionInformationColor"
            ExtractColorFromXmlNode(xmlDoc, nodePath, My.Settings.questionInformationColor)
            nodePath = "ixrovio-QM/formatSettings/alternateQuestionColor"
            ExtractColorFromXmlNode(xmlDoc, nodePath, My.Settings.alternateQuestionColor)
            nodePath = "ixrovio-QM/formatSettings/alternateQuestionInformationColor"
            ExtractColorFromXmlNode(xmlDoc, nodePath, My.Settings.alternateQuestionInformationColor)
            nodePath = "ixrovio-QM/formatSettings/answerFont"
            ExtractFontFromXmlNode(xmlDoc, nodePath, My.Settings.answerFont)
            nodePath = "ixrovio-QM/formatSettings/answerColor"
            ExtractColorFromXmlNode(xmlDoc, nodePath, My.Settings.answerColor)
            nodePath = "ixrovio-QM/formatSettings/answerInformationColor"
            ExtractColorFromXmlNode(xmlDoc, nodePath, My.Settings.answerInformationColor)
            nodePath = "ixrovio-QM/formatSettings/seatButtonLabelOccupied"
            ExtractStringFromXmlNode(xmlDoc, nodePath, My.Settings.seatButtonLabelOccupied)
            nodePath = "ixrovio-QM/formatSettings/seatButtonLabelUnoccupied"
            ExtractStringFromXmlNode(xmlDoc, nodePath, My.Settings.seatButtonLabelUnoccupied)
            nodePath = "ixrovio-QM/formatSettings/jumpWinnerLabel"
            ExtractStringFromXmlNode(xmlDoc, nodePath, My.Settings.jumpWinnerLabel)
            nodePath = "ixrovio-QM/formatSettings/showOtherQuestions"
            ExtractBooleanFromXmlNode(xmlDoc, nodePath, My.Settings.showOtherQuestions)
            nodePath = "ixrovio-QM/formatSettings/underlineQuestionWords"
            ExtractStringFromXmlNode(xmlDoc, nodePath, My.Settings.underlineQuestionWords)
            nodePath = "ixrovio-QM/formatSettings/verseFont"
            ExtractFontFromXmlNode(xmlDoc, nodePath, My.Settings.verseFont)
            nodePath = "ixrovio-QM/formatSettings/verseColor"
            ExtractColorFromXmlNode(xmlDoc, nodePath, My.Settings.verseColor)
            nodePath = "ixrovio-QM/formatSettings/quizzerUpColor1st"
            ExtractColorFromXmlNode(xmlDoc, nodePath, My.Settings.quizzerUpColor1st)
            nodePath = "ixrovio-QM/formatSettings/quizzerUpColor2nd"
            ExtractColorFromXmlNode(xmlDoc, nodePath, My.Settings.quizzerUpColor2nd)
            nodePath = "ixrovio-QM/formatSettings/quizzerUpColorNth"
            ExtractColorFromXmlNode(xmlDoc, nodePath, My.Settings.quizzerUpColorNth)
            nodePath = "ixrovio-QM/formatSettings/emptyChairColor"
            ExtractColorFromXmlNode(xmlDoc, nodePath, My.Settings.emptyChairColor)

            ' cDbTeam.clear runs before the names are read, so when the file has no teamNames
            ' entry, no cDbTeam.insert follows it.
            cDbTeam.clear()
            Dim teamNames As String = ""
            nodePath = "ixrovio-QM/teamSeatSettings/teamNames"
            ExtractStringFromXmlNode(xmlDoc, nodePath, teamNames)
            ' Splitting an empty string would yield one empty name, so that case is skipped.
            If teamNames <> "" Then
                For Each name As String In teamNames.Split("¡"c)
                    cDbTeam.insert(name)
                Next
            End If

            nodePath = "ixrovio-QM/generateOptions/generateProgram"
            ExtractIntegerFromXmlNode(xmlDoc, nodePath, My.Settings.generateProgram)
            nodePath = "ixrovio-QM/generateOptions/generateQuizzesPerMeet"
            ExtractIntegerFromXmlNode(xmlDoc, nodePath, My.Settings.generateQuizzesPerMeet)
            nodePath = "ixrovio-QM/generateOptions/generateQuestionsPerQuiz"
            ExtractIntegerFromXmlNode(xmlDoc, nodePath, My.Settings.generateQuestionsPerQuiz)
            nodePath = "ixrovio-QM/generateOptions/generateNewMaterialKeys"
            ExtractSelectedVersesFromXmlNodes(xmlDoc, nodePath, My.Settings.generateNewMaterialKeys)
            nodePath = "ixrovio-QM/generateOptions/generateOldMaterialKeys"
            ExtractSelectedVersesFromXmlNodes(xmlDoc, nodePath, My.Settings.generateOldMaterialKeys)
            nodePath = "ixrovio-QM/generateOptions/generateNewPercentage"
            ExtractIntegerFromXmlNode(xmlDoc, nodePath, My.Settings.generateNewPercentage)
            nodePath = "ixrovio-QM/generateOptions/generateOldPercentage"
            ExtractIntegerFromXmlNode(xmlDoc, nodePath, My.Settings.generateOldPercentage)
            nodePath = "ixrovio-QM/generateOptions/updatePrograms"
            ExtractStringFromXmlNode(xmlDoc, nodePath, My.Settings.updatePrograms)

            ' When the file holds a materials section, all local material*.xml files are deleted
            ' before any are written, so afterwards only the imported ones remain. Each child of
            ' materials is written under its element name, even if that name does not match
            ' material*.xml. Without the section, the local files stay.
            Dim materials As Xml.XmlNode = xmlDoc.SelectSingleNode("ixrovio-QM/materials")
            If materials IsNot Nothing Then
                For Each fileInfo As IO.FileInfo In New IO.DirectoryInfo("./resources").GetFiles("material*.xml")
                    fileInfo.Delete()
                Next
                For Each materialNode As Xml.XmlNode In materials.ChildNodes
                    Dim contents As String = ""
                    ' Each child is read back through a path built from its name. If two children
                    ' share a name, SelectSingleNode returns the first, so both writes put that
                    ' first child's text into the same file.
                    nodePath = "ixrovio-QM/materials/" & materialNode.Name
                    ExtractStringFromXmlNode(xmlDoc, nodePath, contents)
                    ' Append is False, so an existing file with that name is overwritten.
                    Dim sw As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("./resources/" & materialNode.Name, False)
                    sw.Write(contents)
                    sw.Close()
                Next
            End If

            ' Persists all settings changed above in one step; until then, the assignments have
            ' changed only the in-memory values.
            My.Settings.Save()
            If Not autoMode Then
                MsgBox("Settings have been updated to reflect those in the imported settings file.", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Settings Import Complete")
            End If

        Catch ex As Exception
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, ex.Message)

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Delegate type for a parameterless Sub.
    ''' </summary>
    Public Delegate Sub EmptyDelegate()

End Module
