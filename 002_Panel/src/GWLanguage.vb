''' <summary>
''' Keeps the current interface language and turns resource names into localized text for messages.
''' A TLanguage instance must be assigned to Language before GWResString runs. GWResString then
''' picks the German, French or English text table. GWResSprintf fills that text with parameters,
''' and IntMsgBox shows it in an exclamation message box.
''' </summary>
Module GWLanguage
    Public Language As TLanguage

    Class TLanguage
        Private _RegPath As String
        Private _LanguageText As String
        Public Sub New(ByVal RegPath As String)
            _RegPath = RegPath
            ' The stored setting is read from the current-user registry, defaulting to "eng". Only
            ' "deu" and "fra" are kept, so an allowed code such as "ita" still ends as "eng",
            ' matching the three tables GWResString chooses from.
            SetLanguage(Reg.ReadPathCU(_RegPath, "Language", "eng"))
            If ((_LanguageText <> "deu") And (_LanguageText <> "fra")) Then SetLanguage("eng")
        End Sub
        Public Sub SetLanguage(ByVal NewLanguage As String)
            ' Lowercasing first matters because the properties compare exactly, so "DEU" is stored
            ' as "deu"; unknown codes fall back to "eng".
            NewLanguage = NewLanguage.ToLower()
            If Allowed(NewLanguage) Then
                _LanguageText = NewLanguage
            Else
                _LanguageText = "eng"
            End If
        End Sub
        Public Function GetLanguage() As String
            Return _LanguageText
        End Function

        Public Function Allowed(ByVal TestLanguage As String) As Boolean
            TestLanguage = TestLanguage.ToLower()
            Select Case TestLanguage
                Case "deu", "eng", "fra", "ita", "spa", "rus", "pol", "ces", "ned", "suo"
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ReadOnly Property Deutsch() As Boolean
            Get
                Return _LanguageText = "deu"
            End Get
        End Property
        ReadOnly Property Englisch() As Boolean
            Get
                Return _LanguageText = "eng"
            End Get
        End Property
        ReadOnly Property Francais() As Boolean
            Get
                Return _LanguageText = "fra"
            End Get
        End Property
    End Class
    Public Function GWResString(ByVal Name As String) As String
        Name = Name.ToLower()
        Try
            If Language.Deutsch Then Return WinREGTexte.TexteDeutsch(Name)
            If Language.Francais Then Return WinREGTexte.TexteFrancais(Name)
            Return WinREGTexte.TexteEnglisch(Name)
        Catch
            MsgBox("Object Language not created!")
        End Try
        Return ""
    End Function
    Public Function GWResSprintf(ByVal name As String, Optional ByVal Params() As String = Nothing) As String
        Dim s As String
        Dim i As Integer

        s = GWResString(name)
        If Not (Params Is Nothing) Then
            ' Parameters are applied in array order; with Nothing the looked-up text is returned
            ' unchanged.
            For i = 0 To Params.GetUpperBound(0)
                GWString.TGWString.sprintf(s, Params(i), False)
            Next
        End If
        Return s
    End Function
    Public Function IntMsgBoxText(ByVal AusgabeText As String, Optional ByVal zusatz As String = "", Optional ByVal stilin As Integer = -1, Optional ByVal TitelText As String = "") As Integer
        Dim stil As Integer = MsgBoxStyle.Exclamation
        If zusatz <> "" Then AusgabeText = AusgabeText & vbNewLine & zusatz
        ' Caller style bits are added to Exclamation, so YesNo (4) gives 48 Or 4 = 52; the default
        ' -1 adds nothing.
        If Not stilin = -1 Then stil = stil Or stilin
        If TitelText = "" Then TitelText = Application.ProductName
        Return MsgBox(AusgabeText, CType(stil, MsgBoxStyle), TitelText)
    End Function
    Public Function IntMsgBox(ByVal IdName As String, Optional ByVal zusatz As String = "", Optional ByVal stilin As Integer = -1, Optional ByVal TitelIdName As String = "") As Integer
        Return IntMsgBoxText(GWResString(IdName), zusatz, stilin, GWResString(TitelIdName))
    End Function
End Module
