Imports System
Imports System.Collections.Generic

''' <summary>
''' Shared language definitions. cPrograms hands the same instance to several programs, so a change
''' to these fields is seen by all of them.
''' </summary>
Public Class cLanguages
    ''' <summary>
    ''' Arguments are the interrogatives, the helping verbs, the alternate word forms, then the
    ''' quote label, verse label and empty-list message. The alternates keys are lowercase, and the
    ''' default Dictionary comparer is case-sensitive, so lookups must use lowercase words. Each
    ''' entry points one way: "take" leads to "took", but "took" has no entry of its own. Only some
    ''' groups are listed in both directions, such as say/said/says, prophesy/prophesied, have/has,
    ''' lay/laid and speak/spoke. Values are not only past tenses. They include participles such as
    ''' "known", -ing forms such as "bringing" and "being", and third-person forms such as "cries"
    ''' and "says". The collection initializer calls Add for every pair, so a repeated key throws
    ''' while the shared fields initialize, and cLanguages then fails on every access. The quote
    ''' label must match question text exactly for cQuestion to flag a quote.
    ''' </summary>
    Public Shared English As cLanguage = New cLanguage("English", New String() {"what", "who", "whom", "whose", "when", "how", "where", "why"}, New String() {"did", "do", "does", "was", "had", "have", "has"},
                                                       New Dictionary(Of String, String()) From {{"take", New String() {"took"}},
                                                                                                 {"wake", New String() {"woke"}},
                                                                                                 {"know", New String() {"knew", "known"}},
                                                                                                 {"come", New String() {"came"}},
                                                                                                 {"see", New String() {"saw"}},
                                                                                                 {"tell", New String() {"told"}},
                                                                                                 {"send", New String() {"sent"}},
                                                                                                 {"go", New String() {"went"}},
                                                                                                 {"seek", New String() {"sought"}},
                                                                                                 {"say", New String() {"said", "says"}},
                                                                                                 {"said", New String() {"say", "says"}},
                                                                                                 {"says", New String() {"say", "said"}},
                                                                                                 {"become", New String() {"became"}},
                                                                                                 {"withdraw", New String() {"withdrew"}},
                                                                                                 {"wear", New String() {"wore"}},
                                                                                                 {"begin", New String() {"began"}},
                                                                                                 {"leave", New String() {"left"}},
                                                                                                 {"bring", New String() {"brought", "bringing"}},
                                                                                                 {"teach", New String() {"taught"}},
                                                                                                 {"build", New String() {"built"}},
                                                                                                 {"blow", New String() {"blew"}},
                                                                                                 {"reply", New String() {"replied"}},
                                                                                                 {"bear", New String() {"bore"}},
                                                                                                 {"give", New String() {"gave"}},
                                                                                                 {"get", New String() {"got"}},
                                                                                                 {"arise", New String() {"arose"}},
                                                                                                 {"meet", New String() {"met"}},
                                                                                                 {"beg", New String() {"begged"}},
                                                                                                 {"have", New String() {"has", "had"}},
                                                                                                 {"glorify", New String() {"glorified"}},
                                                                                                 {"kneel", New String() {"knelt"}},
                                                                                                 {"speak", New String() {"spoke"}},
                                                                                                 {"prophesy", New String() {"prophesied"}},
                                                                                                 {"prophesied", New String() {"prophesy"}},
                                                                                                 {"sing", New String() {"sang"}},
                                                                                                 {"stand", New String() {"stood"}},
                                                                                                 {"fall", New String() {"fell"}},
                                                                                                 {"spring", New String() {"sprang"}},
                                                                                                 {"hide", New String() {"hid"}},
                                                                                                 {"draw", New String() {"drew"}},
                                                                                                 {"sit", New String() {"sat"}},
                                                                                                 {"throw", New String() {"threw"}},
                                                                                                 {"hold", New String() {"held"}},
                                                                                                 {"bury", New String() {"buried"}},
                                                                                                 {"break", New String() {"broke", "breaking"}},
                                                                                                 {"eat", New String() {"ate"}},
                                                                                                 {"make", New String() {"made"}},
                                                                                                 {"cry", New String() {"cried", "cries"}},
                                                                                                 {"understand", New String() {"understood"}},
                                                                                                 {"lead", New String() {"led"}},
                                                                                                 {"shine", New String() {"shone"}},
                                                                                                 {"forgive", New String() {"forgave"}},
                                                                                                 {"forgave", New String() {"forgive"}},
                                                                                                 {"find", New String() {"found"}},
                                                                                                 {"lay", New String() {"laid"}},
                                                                                                 {"think", New String() {"thought"}},
                                                                                                 {"drive", New String() {"drove"}},
                                                                                                 {"sell", New String() {"sold"}},
                                                                                                 {"dig", New String() {"dug"}},
                                                                                                 {"pay", New String() {"paid"}},
                                                                                                 {"plot", New String() {"plotted"}},
                                                                                                 {"sweep", New String() {"swept"}},
                                                                                                 {"sleep", New String() {"slept"}},
                                                                                                 {"trim", New String() {"trimmed"}},
                                                                                                 {"strike", New String() {"struck"}},
                                                                                                 {"tear", New String() {"tore"}},
                                                                                                 {"deny", New String() {"denied"}},
                                                                                                 {"weep", New String() {"wept"}},
                                                                                                 {"buy", New String() {"bought"}},
                                                                                                 {"strip", New String() {"stripped"}},
                                                                                                 {"compel", New String() {"compelled"}},
                                                                                                 {"keep", New String() {"kept"}},
                                                                                                 {"wrap", New String() {"wrapped"}},
                                                                                                 {"run", New String() {"ran"}},
                                                                                                 {"has", New String() {"have", "had"}},
                                                                                                 {"fallen", New String() {"fall"}},
                                                                                                 {"grow", New String() {"grew"}},
                                                                                                 {"foreknow", New String() {"foreknew"}},
                                                                                                 {"write", New String() {"wrote"}},
                                                                                                 {"rise", New String() {"rose"}},
                                                                                                 {"fly", New String() {"flew"}},
                                                                                                 {"flee", New String() {"fled"}},
                                                                                                 {"swing", New String() {"swung"}},
                                                                                                 {"carry", New String() {"carried", "carries"}},
                                                                                                 {"commit", New String() {"committed"}},
                                                                                                 {"bind", New String() {"bound"}},
                                                                                                 {"testify", New String() {"testifies", "testified"}},
                                                                                                 {"serves", New String() {"serve"}},
                                                                                                 {"justify", New String() {"justified"}},
                                                                                                 {"greets", New String() {"greet"}},
                                                                                                 {"is", New String() {"are", "am"}},
                                                                                                 {"were", New String() {"was"}},
                                                                                                 {"crucify", New String() {"crucified"}},
                                                                                                 {"foresee", New String() {"foresaw"}},
                                                                                                 {"foretell", New String() {"foretold"}},
                                                                                                 {"cling", New String() {"clung"}},
                                                                                                 {"confer", New String() {"conferred"}},
                                                                                                 {"choose", New String() {"chose"}},
                                                                                                 {"multiply", New String() {"multiplied"}},
                                                                                                 {"deal", New String() {"dealt"}},
                                                                                                 {"grind", New String() {"ground"}},
                                                                                                 {"stop", New String() {"stopped"}},
                                                                                                 {"drag", New String() {"dragged"}},
                                                                                                 {"stir", New String() {"stirred"}},
                                                                                                 {"shake", New String() {"shook"}},
                                                                                                 {"spend", New String() {"spent"}},
                                                                                                 {"try", New String() {"tried"}},
                                                                                                 {"undertake", New String() {"undertook"}},
                                                                                                 {"sink", New String() {"sank"}},
                                                                                                 {"accompany", New String() {"accompanied"}},
                                                                                                 {"purify", New String() {"purified", "purifies"}},
                                                                                                 {"unbind", New String() {"unbound"}},
                                                                                                 {"knows", New String() {"know"}},
                                                                                                 {"laid", New String() {"lay"}},
                                                                                                 {"plan", New String() {"planned"}},
                                                                                                 {"slip", New String() {"slipped"}},
                                                                                                 {"imply", New String() {"implies"}},
                                                                                                 {"urges", New String() {"urge"}},
                                                                                                 {"writes", New String() {"write"}},
                                                                                                 {"cancel", New String() {"cancelled"}},
                                                                                                 {"dwell", New String() {"dwelt"}},
                                                                                                 {"bare", New String() {"bore"}},
                                                                                                 {"given", New String() {"gave"}},
                                                                                                 {"spoke", New String() {"speak"}},
                                                                                                 {"prefers", New String() {"prefer"}},
                                                                                                 {"prefer", New String() {"preferred"}},
                                                                                                 {"magnify", New String() {"magnifies"}},
                                                                                                 {"swear", New String() {"swore"}},
                                                                                                 {"drink", New String() {"drank"}},
                                                                                                 {"feel", New String() {"felt"}},
                                                                                                 {"bend", New String() {"bent"}},
                                                                                                 {"accept", New String() {"accepting"}},
                                                                                                 {"contend", New String() {"contending"}},
                                                                                                 {"feed", New String() {"fed"}},
                                                                                                 {"rob", New String() {"robbed"}},
                                                                                                 {"supply", New String() {"supplied"}},
                                                                                                 {"be", New String() {"being"}},
                                                                                                 {"flog", New String() {"flogged"}},
                                                                                                 {"outrun", New String() {"outran"}},
                                                                                                 {"catch", New String() {"caught"}},
                                                                                                 {"partake", New String() {"partook"}},
                                                                                                 {"dry", New String() {"dried"}},
                                                                                                 {"mean", New String() {"meant"}},
                                                                                                 {"marry", New String() {"married"}},
                                                                                                 {"seize", New String() {"seizing"}}},
                                                       "Quote",
                                                       "verse",
                                                       "No questions")

    ''' <summary>
    ''' The Spanish alternates map is empty, so every lookup in it misses. The interrogatives list
    ''' both "quién" and "quien" because accented and unaccented spellings are distinct strings.
    ''' cQuestion checks "Que Dice" as a quote label for every program, not only Spanish ones.
    ''' </summary>
    Public Shared Spanish As cLanguage = New cLanguage("Español",
                                                       New String() {"qué", "quién", "quien", "cuyo", "cuándo", "cómo", "dónde"},
                                                       New String() {"fue", "estaba", "es", "cuáles", "fueron"},
                                                       New Dictionary(Of String, String()),
                                                       "Que Dice",
                                                       "versículo",
                                                       "No tiene preguntas")
End Class

''' <summary>
''' One language's word lists and display text. All fields are public and writable.
''' </summary>
Public Class cLanguage
    ''' <summary>
    ''' Holds the display name: "English" or "Español" for the two shared instances. The Spanish
    ''' value contains an accented character, and the constructor does not normalize case or
    ''' accents, so an exact comparison must use the same spelling.
    ''' </summary>
    Public name As String
    ''' <summary>
    ''' Holds question words, one word per element, all lowercase in both shared instances. English
    ''' has eight and Spanish has seven, so readers should loop to the array's Length rather than
    ''' assume a count. Ordinary string equality is ordinal, so a word typed without its accent does
    ''' not match the accented entry.
    ''' </summary>
    Public interrogatives() As String
    ''' <summary>
    ''' Holds auxiliary words, kept apart from the interrogatives. In the English instance some of
    ''' them also appear in alternates: "have" and "has" are keys there, and "was" is a value under
    ''' "were". A word can therefore be found through both lists.
    ''' </summary>
    Public helpingVerbs() As String
    ''' <summary>
    ''' Maps a lowercase word to an array of its other forms. The Dictionary indexer throws
    ''' KeyNotFoundException for a missing key. For example, "bring" returns {"brought",
    ''' "bringing"}, but looking up "brought" with the indexer throws. Use TryGetValue or
    ''' ContainsKey for words that may not be listed; for the Spanish instance these tests return
    ''' False for every word.
    ''' </summary>
    Public alternates As Dictionary(Of String, String())
    ''' <summary>
    ''' Holds the label that marks a question as a quote. cQuestion compares question text with
    ''' English.quoteText and Spanish.quoteText using String.Equals, which is ordinal and
    ''' case-sensitive, so "quote" or "Quote " with a trailing space does not count. isQuote is set
    ''' once in cQuestion's constructor. Changing this field later leaves questions already built
    ''' flagged as before, and their CompareTo order, with quotes first, does not change either.
    ''' </summary>
    Public quoteText As String
    ''' <summary>
    ''' Holds the verse label exactly as passed, with no casing applied here. The English value
    ''' "verse" is lowercase while its quote label "Quote" is capitalized.
    ''' </summary>
    Public verseText As String
    ''' <summary>
    ''' Holds the message for an empty question list: "No questions" in English and "No tiene
    ''' preguntas" in Spanish.
    ''' </summary>
    Public noQuestionsText As String

    ''' <summary>
    ''' Stores the given arrays and dictionary by reference, not as copies, so changes made through
    ''' the caller's references show up here.
    ''' </summary>
    Public Sub New(ByVal name As String,
                   ByVal interrogatives() As String,
                   ByVal helpingVerbs() As String,
                   ByVal alternates As Dictionary(Of String, String()),
                   ByVal quoteText As String,
                   ByVal verseText As String,
                   ByVal noQuestionsText As String)
        ' No argument is checked. A Nothing passed for any parameter is stored as is and fails
        ' only when a reader dereferences that field.
        Me.name = name
        ' The array itself is stored, so writing an element such as interrogatives(0) through this
        ' field changes the list in place without reassigning the field.
        Me.interrogatives = interrogatives
        Me.helpingVerbs = helpingVerbs
        ' The Spanish instance passes a new empty Dictionary rather than Nothing. For both shared
        ' instances this field is therefore non-Nothing, and lookups need no null check.
        Me.alternates = alternates
        ' cQuestion's constructor reads this field on both shared instances for every question it
        ' builds. If nothing has touched cLanguages before, that first read runs cLanguages'
        ' shared initialization. Any exception from building English or Spanish, such as a
        ' repeated alternates key, then appears as a TypeInitializationException when the first
        ' question is created.
        Me.quoteText = quoteText
        Me.verseText = verseText
        Me.noQuestionsText = noQuestionsText
    End Sub
End Class
