''' <summary>
''' Keeps the active interface language and routes text lookups to the German, French or English
''' text table, with message box helpers built on those lookups. The constructor reads the language
''' from the current-user registry under the given path, and any code other than "deu" or "fra" ends
''' up as "eng". GWResString, GWResSprintf and IntMsgBox all go through the shared Language field,
''' which must be created first. If it is Nothing, or the lookup throws, a message box is shown and
''' an empty string is returned.
''' </summary>
Module GWLanguage
    Public Class TLanguage
        Private _RegPath As String
        Private _LanguageText As String

        Public Sub New(ByVal RegPath As String)
            _RegPath = RegPath
            ' SetLanguage lowercases the stored value and replaces any code that Allowed rejects
            ' with "eng".
            SetLanguage(Reg.ReadPathCU(_RegPath, "Language", "eng"))
            ' Allowed accepts ten codes, but only three have text tables. A stored "ita" passes
            ' SetLanguage and is then reset to "eng" here.
            If _LanguageText <> "deu" And _LanguageText <> "fra" Then
                SetLanguage("eng")
            End If
        End Sub

        Public Sub SetLanguage(ByVal NewLanguage As String)
            ' Lowercasing makes "DEU" and "deu" equal, which the exact-match Deutsch and Francais
            ' checks rely on.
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
                ' Ten accepted codes. A code set later through SetLanguage, such as "spa", is
                ' kept, but GWResString still falls back to English for it.
                Case "deu", "eng", "fra", "ita", "spa", "rus", "pol", "ces", "ned", "suo"
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public ReadOnly Property Deutsch() As Boolean
            Get
                Return _LanguageText = "deu"
            End Get
        End Property

        Public ReadOnly Property Englisch() As Boolean
            Get
                Return _LanguageText = "eng"
            End Get
        End Property

        Public ReadOnly Property Francais() As Boolean
            Get
                Return _LanguageText = "fra"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Shared instance that GWResString reads; it has to be assigned before any text is looked up.
    ''' </summary>
    Public Language As TLanguage

    Public Function GWResString(ByVal Name As String) As String
        ' Names are lowercased, so callers may pass them in any case.
        Name = Name.ToLower()
        Try
            If Language.Deutsch() Then
                Return WinREGTexte.TexteDeutsch(Name)
            ElseIf Language.Francais() Then
                Return WinREGTexte.TexteFrancais(Name)
            Else
                Return WinREGTexte.TexteEnglisch(Name)
            End If
        Catch
            MsgBox("Object Language not created!")
        End Try
        Return ""
    End Function

    Public Function GWResSprintf(ByVal name As String, ByVal ParamArray Params() As String) As String
        Dim t As String

        t = GWResString(name)
        If Params IsNot Nothing Then
            ' Parameters are handed to sprintf one after another in array order.
            For n As Integer = 0 To Params.GetUpperBound(0)
                GWString.TGWString.sprintf(t, Params(n), False)
            Next
        End If
        Return t
    End Function

#Region "MsgBox"
    ' Eigentliche MESSAGEBOX-Funktion.
    Public Function IntMsgBoxText(ByVal AusgabeText As String, _
                                  Optional ByVal zusatz As String = "", _
                                  Optional ByVal stilin As Integer = -1, _
                                  Optional ByVal TitelText As String = "") As Integer
        Dim Stil As Integer

        ' Stil des Message Fensters bestimmen mit default Werten
        Stil = vbExclamation

        If zusatz <> "" Then
            ' The extra text goes on its own line after a CR LF.
            AusgabeText = AusgabeText & Chr(13) & Chr(10) & zusatz
        End If

        ' Standard-Steuerung des Stils übernehmen, wenn in Parameter nicht
        ' anderes angegeben ist
        If stilin <> -1 Then
            ' Caller style bits are ORed onto vbExclamation, so the icon stays. For example,
            ' stilin = vbYesNo (4) gives 48 Or 4 = 52.
            Stil = Stil Or stilin
        End If

        ' An empty title falls back to the application's product name.
        If TitelText = "" Then TitelText = Application.ProductName

        ' Message Box aufrufen mit Text, Stil und Titel
        IntMsgBoxText = MsgBox(AusgabeText, Stil, TitelText)
    End Function

    ' Version der MSGBOX-Funktion, die den Text selber nicht mitbekommt,
    ' sondern die Resource über Ihre Bezeichnung geholt bekommt und somit
    ' nicht immer im eigene Programm ausgezeichnet werden muss.
    Public Function IntMsgBox(ByVal IdName As String, _
                              Optional ByVal zusatz As String = "", _
                              Optional ByVal stilin As Integer = -1, _
                              Optional ByVal TitelIdName As String = "") As Integer

        ' Both the text and the title are resolved by name. The product name is used only if the
        ' title lookup returns "".
        Return IntMsgBoxText(GWResString(IdName), zusatz, stilin, GWResString(TitelIdName))
    End Function
#End Region
End Module
