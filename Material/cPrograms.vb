' Holds the fixed set of quizzing programs and looks them up by short code. Six cProgram objects
' are created as shared fields. The shared constructor registers only the varsity, Spanish and
' freestyle ones, so only those three can be returned by program or listed by programs. Each
' cProgram is a read-only record of one program's settings, except for expandBooks, which defaults
' to True.
Imports System
Imports System.Collections.Generic

Public Class cPrograms
    Private Shared _varsityProgram As cProgram = New cProgram("Varsity Quizzing (ages 11-19)", "Sr", "", "material.core.xml", cLanguages.English, 0.15, False, True, False)
    Private Shared _juniorProgram As cProgram = New cProgram("Junior Quizzing (ages 6-10)", "Jr", "Jr", "materialJr.core.xml", cLanguages.English, 0.29, True, True, False)
    Private Shared _belizeProgram As cProgram = New cProgram("Belize Quizzing", "Bz", "Bz", "materialBz.core.xml", cLanguages.English, 0.15, False, True, False)
    Private Shared _prisonProgram As cProgram = New cProgram("Second Chance Quizzing", "Yc", "Yc", "materialYc.core.xml", cLanguages.English, 0.15, False, False, False)
    Private Shared _spanishProgram As cProgram = New cProgram("Programa Hispano de Concursos", "Es", "Es", "materialEs.core.xml", cLanguages.Spanish, 0.15, False, True, True)
    Private Shared _openQuizzingProgram As cProgram = New cProgram("Freestyle Quizzing", "Fq", "Fq", "materialFq.core.xml", cLanguages.English, 0.15, False, False, False)

    Private Shared _programs As Dictionary(Of String, cProgram)

    ''' <summary>
    ''' VB runs the shared field initializers before this body, so each program object exists when
    ''' it is added. Add throws if two registered programs share a code.
    ''' </summary>
    Shared Sub New()
        ' Initialize the programs used in this build.
        _programs = New Dictionary(Of String, cProgram)
        _programs.Add(_varsityProgram.code, _varsityProgram)

        _programs.Add(_spanishProgram.code, _spanishProgram)

        ' Set before registration. Among the registered programs, this is the only one whose
        ' expandBooks differs from the default.
        _openQuizzingProgram.expandBooks = False
        _programs.Add(_openQuizzingProgram.code, _openQuizzingProgram)
    End Sub

    Public Shared Function program(ByVal code As String) As cProgram
        ' The lookup is case-sensitive. A blank, unknown or differently cased code such as "sr" or
        ' "es" falls back to the varsity program rather than failing.
        If Not String.IsNullOrWhiteSpace(code) AndAlso _programs.ContainsKey(code) Then
            Return _programs(code)
        End If

        Return _varsityProgram
    End Function

    Public Shared Function programs() As Dictionary(Of String, cProgram).ValueCollection
        ' Returns the shared dictionary's live values view, not a copy.
        Return _programs.Values
    End Function
End Class

Public Class cProgram
    Public Shared ReadOnly cookieKeyBase As String = "ixrovio-Randomizer"
    Public ReadOnly name As String
    Public ReadOnly code As String
    Public ReadOnly materialSuffix As String
    Public ReadOnly core As String
    Public ReadOnly cookieKey As String
    Public ReadOnly isGroupsBased As Boolean
    Public ReadOnly allowPerVerseMaterialSelection As Boolean
    Public ReadOnly explicitQuotes As Boolean
    Public ReadOnly language As cLanguage
    Public ReadOnly quotePercent As Double
    Public expandBooks As Boolean = True

    ''' <summary>
    ''' Arguments are positional. Varsity, for one, passes an empty materialSuffix while its code is
    ''' Sr, so suffix and code are separate settings.
    ''' </summary>
    Friend Sub New(ByVal name As String, ByVal code As String, ByVal materialSuffix As String, ByVal core As String, ByVal language As cLanguage, ByVal quotePercent As Double, ByVal isGroupBased As Boolean, ByVal allowPerVerseMaterialSelection As Boolean, ByVal explicitQuotes As Boolean)
        Me.name = name
        Me.code = code
        Me.materialSuffix = materialSuffix
        Me.core = core
        Me.language = language
        Me.quotePercent = quotePercent
        ' Derived from the code: "Sr" gives "ixrovio-RandomizerSr", so each program gets its own
        ' key.
        Me.cookieKey = cookieKeyBase & code
        Me.isGroupsBased = isGroupBased
        Me.allowPerVerseMaterialSelection = allowPerVerseMaterialSelection
        Me.explicitQuotes = explicitQuotes
    End Sub

    Public Overrides Function toString() As String
        Return name
    End Function
End Class
