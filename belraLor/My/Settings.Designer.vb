Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "15.6.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 14.25pt")>  _
        Public Property questionFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("questionFont"),Global.System.Drawing.Font)
            End Get
            Set
                Me("questionFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192, 0, 0")>  _
        Public Property questionColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("questionColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("questionColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("180, 127, 127")>  _
        Public Property questionInformationColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("questionInformationColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("questionInformationColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0, 192")>  _
        Public Property alternateQuestionColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("alternateQuestionColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("alternateQuestionColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("127, 127, 180")>  _
        Public Property alternateQuestionInformationColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("alternateQuestionInformationColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("alternateQuestionInformationColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 14.25pt")>  _
        Public Property answerFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("answerFont"),Global.System.Drawing.Font)
            End Get
            Set
                Me("answerFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Green")>  _
        Public Property answerColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("answerColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("answerColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("127, 180, 127")>  _
        Public Property answerInformationColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("answerInformationColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("answerInformationColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Quizzer")>  _
        Public Property seatButtonLabelOccupied() As String
            Get
                Return CType(Me("seatButtonLabelOccupied"),String)
            End Get
            Set
                Me("seatButtonLabelOccupied") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Empty")>  _
        Public Property seatButtonLabelUnoccupied() As String
            Get
                Return CType(Me("seatButtonLabelUnoccupied"),String)
            End Get
            Set
                Me("seatButtonLabelUnoccupied") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Seat/Team")>  _
        Public Property jumpWinnerLabel() As String
            Get
                Return CType(Me("jumpWinnerLabel"),String)
            End Get
            Set
                Me("jumpWinnerLabel") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property showOtherQuestions() As Boolean
            Get
                Return CType(Me("showOtherQuestions"),Boolean)
            End Get
            Set
                Me("showOtherQuestions") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Not")>  _
        Public Property underlineQuestionWords() As String
            Get
                Return CType(Me("underlineQuestionWords"),String)
            End Get
            Set
                Me("underlineQuestionWords") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Microsoft Sans Serif, 14.25pt")>  _
        Public Property verseFont() As Global.System.Drawing.Font
            Get
                Return CType(Me("verseFont"),Global.System.Drawing.Font)
            End Get
            Set
                Me("verseFont") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property verseColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("verseColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("verseColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")>  _
        Public Property quizzerUpColor1st() As Global.System.Drawing.Color
            Get
                Return CType(Me("quizzerUpColor1st"),Global.System.Drawing.Color)
            End Get
            Set
                Me("quizzerUpColor1st") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Yellow")>  _
        Public Property quizzerUpColor2nd() As Global.System.Drawing.Color
            Get
                Return CType(Me("quizzerUpColor2nd"),Global.System.Drawing.Color)
            End Get
            Set
                Me("quizzerUpColor2nd") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("50, 205, 0")>  _
        Public Property quizzerUpColorNth() As Global.System.Drawing.Color
            Get
                Return CType(Me("quizzerUpColorNth"),Global.System.Drawing.Color)
            End Get
            Set
                Me("quizzerUpColorNth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("LightGray")>  _
        Public Property emptyChairColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("emptyChairColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("emptyChairColor") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property stringIsFromLeft1() As Boolean
            Get
                Return CType(Me("stringIsFromLeft1"),Boolean)
            End Get
            Set
                Me("stringIsFromLeft1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property stringIsFromLeft2() As Boolean
            Get
                Return CType(Me("stringIsFromLeft2"),Boolean)
            End Get
            Set
                Me("stringIsFromLeft2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property stringIsFromLeft3() As Boolean
            Get
                Return CType(Me("stringIsFromLeft3"),Boolean)
            End Get
            Set
                Me("stringIsFromLeft3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property stringIsClosedCircuit1() As Boolean
            Get
                Return CType(Me("stringIsClosedCircuit1"),Boolean)
            End Get
            Set
                Me("stringIsClosedCircuit1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property stringIsClosedCircuit2() As Boolean
            Get
                Return CType(Me("stringIsClosedCircuit2"),Boolean)
            End Get
            Set
                Me("stringIsClosedCircuit2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property stringIsClosedCircuit3() As Boolean
            Get
                Return CType(Me("stringIsClosedCircuit3"),Boolean)
            End Get
            Set
                Me("stringIsClosedCircuit3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property generateProgram() As Integer
            Get
                Return CType(Me("generateProgram"),Integer)
            End Get
            Set
                Me("generateProgram") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("7")>  _
        Public Property generateQuizzesPerMeet() As Integer
            Get
                Return CType(Me("generateQuizzesPerMeet"),Integer)
            End Get
            Set
                Me("generateQuizzesPerMeet") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property generateQuestionsPerQuiz() As Integer
            Get
                Return CType(Me("generateQuestionsPerQuiz"),Integer)
            End Get
            Set
                Me("generateQuestionsPerQuiz") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property generateNewMaterialKeys() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("generateNewMaterialKeys"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("generateNewMaterialKeys") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property generateOldMaterialKeys() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("generateOldMaterialKeys"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("generateOldMaterialKeys") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property generateNewPercentage() As Integer
            Get
                Return CType(Me("generateNewPercentage"),Integer)
            End Get
            Set
                Me("generateNewPercentage") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property generateOldPercentage() As Integer
            Get
                Return CType(Me("generateOldPercentage"),Integer)
            End Get
            Set
                Me("generateOldPercentage") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Sr")>  _
        Public Property updatePrograms() As String
            Get
                Return CType(Me("updatePrograms"),String)
            End Get
            Set
                Me("updatePrograms") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property lastGeneratedQuizmeetFilename() As String
            Get
                Return CType(Me("lastGeneratedQuizmeetFilename"),String)
            End Get
            Set
                Me("lastGeneratedQuizmeetFilename") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property lastQuizNumber() As Integer
            Get
                Return CType(Me("lastQuizNumber"),Integer)
            End Get
            Set
                Me("lastQuizNumber") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property lastQuestionNumber() As String
            Get
                Return CType(Me("lastQuestionNumber"),String)
            End Get
            Set
                Me("lastQuestionNumber") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As My.MySettings
            Get
                Return My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
