' Builds short, dash-grouped hexadecimal codes and checks codes typed back in. Each code field is
' a lowercased prefix of an MD5 hex digest from hashString. A one-digit checksum over the other
' digits lets the validators reject a mistyped code before comparing anything else. materialCode
' packs a revision, two counts and a material selection into twelve digits, and
' materialCodeValidate compares them field by field against a master code. quizCode wraps a 28-bit
' seed, such as one from randomSeed, behind a leading checksum that quizCodeValidate checks.
Imports System
Imports System.Text
Imports System.Security.Cryptography

Public Class cHashCode
    Private Shared singleHashMask As Integer = &HF
    Private Shared materialHashMask As Integer = &HFFFF
    Private Shared quizHashMask As Integer = &HFFFFFFF

    Public Enum materialProblem
        none
        incomplete
        invalid
        revision
        quizzes
        questions
        material
    End Enum

    Public Enum quizProblem
        none
        incomplete
        invalid
    End Enum

    ''' <summary>
    ''' Returns the first digits characters of the 32 uppercase hex characters of the MD5 digest.
    ''' The appended zeros only show when digits is 33 to 37, and a value above 37 throws.
    ''' </summary>
    Private Shared Function hashString(ByVal s As String, ByVal digits As Integer) As String
        Dim hash As Byte()
        Using md5Hash As MD5 = MD5.Create()
            hash = md5Hash.ComputeHash(Encoding.UTF8.GetBytes(s))
        End Using

        Dim sb As New StringBuilder
        For Each b As Byte In hash
            sb.Append(b.ToString("X2"))
        Next
        sb.Append("00000")

        Return sb.ToString.Substring(0, digits)
    End Function

    ''' <summary>
    ''' The twelve digits are 2 for the revision name, 2 each for the two counts, 5 for the material
    ''' and 1 checksum over the first 11, grouped as rrqq-ssmm-mmmc.
    ''' </summary>
    Public Shared Function materialCode(ByRef revision As cRevision, ByVal quizzesPerMeet As Integer, ByVal questionsPerQuiz As Integer, ByVal newMaterialKeys As String, ByVal oldMaterialKeys As String, ByVal newPercent As Double) As String
        Dim sb As New StringBuilder

        If (revision Is Nothing) Then
            sb.Append(hashString("--none--", 2).ToLower)
        Else
            sb.Append(hashString(revision.name, 2).ToLower)
        End If

        ' Process the appropriate quiz count.
        sb.Append(hashString(quizzesPerMeet, 2).ToLower())
        ' Process the appropriate question count.
        sb.Append(hashString(questionsPerQuiz, 2).ToLower())

        ' newPercent is part of the hashed text, so the same keys with a different percent give
        ' different material digits.
        Dim materialString As String = "np:" & newPercent & "new:" & newMaterialKeys & "old:" & oldMaterialKeys
        ' Encode material.
        sb.Append(hashString(materialString, 5).ToLower)

        ' Compute and append a one digit checksum
        sb.Append(hashString(sb.ToString, 1).ToLower)

        sb.Insert(4, "-")
        ' Index 9 already counts the dash inserted at 4, so this dash falls after the eighth
        ' digit.
        sb.Insert(9, "-")
        Return sb.ToString
    End Function

    ' Returns 0 for no error, 1 for incomplete
    Public Shared Function materialCodeValidate(ByVal master As String, ByVal entered As String) As materialProblem
        ' Dashes and case are ignored on both sides, so a typed code may leave out the dashes.
        ' master needs at least 11 digits once the dashes are removed.
        master = master.Replace("-", "").ToLower
        entered = entered.Replace("-", "").ToLower

        If (entered.Length < 12) Then
            Return materialProblem.incomplete
        End If

        If (Not hashString(entered.Substring(0, 11), 1).ToLower = entered.Substring(11, 1)) Then
            Return materialProblem.invalid
        End If

        ' Fields are checked in code order and the first mismatch is returned, so a wrong revision
        ' hides any later difference.
        If (Not master.Substring(0, 2) = entered.Substring(0, 2)) Then
            Return materialProblem.revision
        End If

        If (Not master.Substring(2, 2) = entered.Substring(2, 2)) Then
            Return materialProblem.quizzes
        End If

        If (Not master.Substring(4, 2) = entered.Substring(4, 2)) Then
            Return materialProblem.questions
        End If

        If (Not master.Substring(6, 5) = entered.Substring(6, 5)) Then
            Return materialProblem.material
        End If

        Return materialProblem.none
    End Function

    Public Shared Function quizCode(ByVal seed As Integer) As String
        Dim sb As New StringBuilder

        ' Compute the hash value of the seed.
        sb.Append(Hex((seed And quizHashMask)).ToLower.PadLeft(7, "0"))

        ' Get the checksum.
        sb.Insert(0, hashString(sb.ToString, 1).ToLower)

        ' Here the checksum leads rather than trails, giving eight digits shown as four, a dash
        ' and four.
        sb.Insert(4, "-")
        Return sb.ToString
    End Function

    Public Shared Function quizCodeValidate(ByVal entered As String) As materialProblem
        entered = entered.Replace("-", "").ToLower

        If (entered.Length < 8) Then
            Return materialProblem.incomplete
        End If

        ' Only the leading checksum over the seven digits after it is checked.
        If (Not hashString(entered.Substring(1, 7), 1).ToLower = entered.Substring(0, 1)) Then
            Return materialProblem.invalid
        End If

        Return materialProblem.none
    End Function

    Public Shared Function randomSeed() As Integer
        Dim r As New Random
        ' The mask matches quizCode's mask, so quizCode encodes the whole seed with nothing cut
        ' off.
        Return r.Next() And quizHashMask
    End Function
End Class
