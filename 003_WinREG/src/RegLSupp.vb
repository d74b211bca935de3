''' <summary>
''' Helpers for parsing and formatting configuration strings. They trim units from numeric answers
''' and validate identifier strings (a letter, an optional digit, a colon), converting them to and
''' from integer codes 1..255. They also recognize "HRL" entries that start with a two- or
''' three-digit number and a colon, set or test a '-' marker in those entries, and map type strings
''' to ETypeCodes values. No mutable state is shared; the "---" constant marks "none" in both
''' identifier and type conversions. Several members build on each other: HRL_Format on HRL_IsList,
''' the inversion functions on HRL_IsFixed, IsKennValid3 on IsKennValid with repair, and
''' ExtractTypeCode on ExtractType and ELANTypeCode.
''' </summary>
Friend Module RegLSupp
    ''' <summary>
    ''' Marker for "no identifier": returned by RegL_ExKenn and KennCodeStr and for ETypeCodes.None,
    ''' mapped to 0 by KennStringCode, and substituted for empty input by IsKennValid3.
    ''' </summary>
    Public Const KENN_KEINE As String = "---"

    Public Class TRegLSupp

        ''' <summary>
        ''' Works in place on the caller's variable; when GWMath.IsNumNull already holds for the
        ''' answer it is left exactly as passed, otherwise it is replaced by RegL_CutUnit's result.
        ''' </summary>
        Public Shared Sub RegL_CheckNumeric(ByRef RegLAntwort As String)
            If GWMath.IsNumNull(RegLAntwort) Then Exit Sub
            RegLAntwort = RegL_CutUnit(RegLAntwort)
        End Sub

        ''' <summary>
        ''' Strips the string from the right and trims after each step until GWMath.IsNumNull holds
        ''' for it or it is empty, so an answer for which the test never holds comes back empty.
        ''' </summary>
        Public Shared Function RegL_CutUnit(ByVal RegLAntwort As String) As String
            Do While Not GWMath.IsNumNull(RegLAntwort) And (RegLAntwort.Length > 0)
                RegLAntwort = GWString.TGWString.TMod.CutRight(RegLAntwort, 1).Trim
            Loop
            Return RegLAntwort
        End Function

        ''' <summary>
        ''' A trimmed "---" passes through; text containing ':' yields Copy2Delim's result for ':'
        ''' with a colon appended; anything without a colon yields an empty string.
        ''' </summary>
        Public Shared Function RegL_ExKenn(ByVal KennName As String) As String
            KennName = Trim(KennName)
            If (KennName = KENN_KEINE) Then Return KENN_KEINE
            If KennName.Contains(":") Then
                Return GWString.TGWString.Copy2Delim(KennName, ":") & ":"
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Val always reads '.' as the decimal point, but Format applies the current culture, so
        ''' the result goes through Komma2PointAll; e.g. "3.14159" gives 3.14, and non-numeric input
        ''' gives Val 0 and thus "0.00".
        ''' </summary>
        Public Shared Function MapFormat(ByVal DoubleAsStr As String) As String
            Dim f As String = Format(Val(DoubleAsStr), "0.00")
            Return GWString.TGWString.Komma2PointAll(f)
        End Function

        ''' <summary>
        ''' Fails without a '.'; both sides are converted with -1 as fallback, so a part that is
        ''' literally "-1" also fails; the ByRef outputs are written only when both parts succeed,
        ''' leaving the caller's values unchanged on False.
        ''' </summary>
        Public Shared Function MapSplit(ByVal rein As String, ByRef DevNr As Integer, ByRef Kanal As Integer) As Boolean
            If rein.IndexOf(".") < 0 Then Return False
            Dim devNr1 As Integer = modGWToolsDiv.ToIntNull(GWString.TGWString.Copy2Delim(rein, "."), -1)
            If devNr1 = -1 Then Return False
            Dim Kanal1 As Integer = modGWToolsDiv.ToIntNull(GWString.TGWString.CopyFromDelim(rein, "."), -1)
            If Kanal1 = -1 Then Return False
            DevNr = devNr1
            Kanal = Kanal1
            Return True
        End Function

        ''' <summary>
        ''' Commas become points because Val recognizes only '.' as decimal separator, so "1,5"
        ''' yields 1.5 instead of 1.
        ''' </summary>
        Public Shared Function CvtFWRegd(ByVal fw As String) As Double
            If fw.Contains(",") Then
                fw = Replace(fw, ",", ".")
            End If
            Return Val(fw)
        End Function

        ''' <summary>
        ''' Entries already in list form are returned unchanged; otherwise the leading number read
        ''' by Val is formatted by HRL_Format and the trimmed text after the first space is
        ''' appended, e.g. "5 ..." gets the prefix "05:".
        ''' </summary>
        Public Shared Function HRL_FormatPseudoList(ByVal t As String) As String
            t = Trim(t)
            If HRL_IsList(t) Then Return t
            Return HRL_Format(CStr(Val(t))) & Trim(GWString.TGWString.CopyFromDelim(t, " "))
        End Function

        ''' <summary>
        ''' Starts one position after the first ':'; without a colon IndexOf gives -1, so the start
        ''' index becomes 0.
        ''' </summary>
        Public Shared Function HRL_GetText(ByVal Fu As String) As String
            Return GWString.TGWString.Mid(Fu, Fu.IndexOf(":") + 1, Integer.MinValue, -1)
        End Function

        ''' <summary>
        ''' Fixed entries are never sendable; any other entry is sendable if it is not blank.
        ''' </summary>
        Public Shared Function HRL_Sendable(ByVal Fu As String) As Boolean
            If HRL_IsFixed(Fu) Then Return False
            Return Not Trim(Fu) = ""
        End Function

        ''' <summary>
        ''' The marker is looked for right after '[' in fixed entries and right after ':' otherwise;
        ''' if that delimiter is missing, IndexOf -1 plus 1 makes the first character the one
        ''' tested.
        ''' </summary>
        Public Shared Function HRL_Inverted(ByVal test As String) As Boolean

            Dim pos As Long
            pos = test.IndexOf(IIf(HRL_IsFixed(test), "[", ":")) + 1
            Return GWString.TGWString.GetCharAt(test, CInt(pos)) = "-"

        End Function

        ''' <summary>
        ''' Inserts '-' at exactly the position HRL_Inverted inspects, so a following HRL_Inverted
        ''' call returns True; e.g. "05:Text" has ':' at index 2, giving "05:-Text".
        ''' </summary>
        Public Shared Function HRL_InvertSet(ByVal FuName As String, ByVal Inv As Boolean) As String
            Dim pos As Long

            If Inv Then
                If Not HRL_Inverted(FuName) Then
                    pos = FuName.IndexOf(IIf(HRL_IsFixed(FuName), "[", ":")) + 1
                    FuName = FuName.Insert(CInt(pos), "-")
                End If
            Else
                If HRL_Inverted(FuName) Then
                    GWString.TGWString.ReplaceFirst(FuName, "-", "", False, False)
                End If
            End If
            Return FuName
        End Function

        ''' <summary>
        ''' 0..99 become two digits plus colon, 100..255 three digits plus colon (7 gives "07:", 120
        ''' gives "120:"); non-numeric input becomes -1 via ToIntNull and, like other out-of-range
        ''' values, shows a message box and returns an empty string.
        ''' </summary>
        Public Shared Function HRL_Format(ByVal t As String) As String
            Dim HR As Integer
            HRL_Format = ""
            If HRL_IsList(t) Then
                HRL_Format = t
            Else
                HR = modGWToolsDiv.ToIntNull(Trim(t), -1)
                If HR > 99 Or HR < 0 Then
                    If HR > 99 And HR < 256 Then
                        HRL_Format = Format$(HR, "000:")
                    Else
                        MsgBox("Field has to be a Number and it has to be in the interval 0..255", MsgBoxStyle.OkOnly, "Internal Error")
                    End If
                Else
                    HRL_Format = Format$(HR, "00:")
                End If
            End If
        End Function

        ''' <summary>
        ''' An entry counts as fixed if it starts with '[' or contains '[' directly after '=' or
        ''' ':'.
        ''' </summary>
        Public Shared Function HRL_IsFixed(ByVal Fu As String) As Boolean
            Return Fu.Contains("=[") Or Fu.Contains(":[") Or Fu.StartsWith("[")
        End Function

        ''' <summary>
        ''' Different fallbacks, 999 for Fu and 1000 for vgl, ensure a vgl without a number never
        ''' matches; Fu without a number gives False, and Fu starting with '[' (-1) is compared as
        ''' trimmed, case-insensitive text.
        ''' </summary>
        Public Shared Function HRL_Equal(ByVal Fu As String, ByVal vgl As String) As Boolean
            Dim nr As Integer
            nr = HRL_GetNr(Fu, 999)
            If nr = 999 Then Return False
            If nr = -1 Then
                Return Fu.ToLower.Trim = vgl.ToLower.Trim
            Else
                Return HRL_GetNr(vgl, 1000) = nr
            End If
        End Function

        ''' <summary>
        ''' Only a colon at index 2 or 3 with a numeric prefix counts; Val then reads the leading
        ''' number, so "12:abc" gives 12, "[x" gives -1, and "abc" or "5:x" give init.
        ''' </summary>
        Public Shared Function HRL_GetNr(ByVal Fu As String, ByVal init As Integer) As Integer
            Dim Zig As Integer
            Fu = Trim(Fu)
            If HRL_IsFixed(Fu) Then
                If Fu.StartsWith("[") Then Return CInt(-1)
            End If
            Zig = Fu.IndexOf(":")
            If Not Zig = 2 And Not Zig = 3 Then Return init
            If (IsNumeric(GWString.TGWString.Mid(Fu, 0, Zig, -1))) Then
                Return CInt(Val(Fu))
            Else
                Return init
            End If
        End Function

        ''' <summary>
        ''' True for two digits followed by ':' at index 2 ("05:") or three digits followed by ':'
        ''' at index 3 ("120:"); "5:" is not a list.
        ''' </summary>
        Public Shared Function HRL_IsList(ByVal t As String) As Boolean
            t = t.Trim
            HRL_IsList = False
            If IsNumeric(GWString.TGWString.Mid(t, 0, 2, -1)) Then
                If GWString.TGWString.GetCharAt(t, 2) = ":" Then Return True
                If IsNumeric(GWString.TGWString.Mid(t, 0, 3, -1)) Then
                    If GWString.TGWString.GetCharAt(t, 3) = ":" Then Return True
                End If
            End If
        End Function

        ''' <summary>
        ''' Entries already in list form are excluded; the check uses 1-based VB Mid, so one or two
        ''' leading digits followed by a space ("5 x", "12 x") count.
        ''' </summary>
        Public Shared Function HRL_IsAltList(ByVal t As String) As Boolean
            HRL_IsAltList = False
            If HRL_IsList(t) Then Return False
            t = Trim(t)
            If IsNumeric(Left(t, 1)) Then
                If IsNumeric(Mid(t, 2, 1)) Then
                    If Mid(t, 3, 1) = " " Then Return True
                Else
                    If Mid(t, 2, 1) = " " Then Return True
                End If
            End If
        End Function

        ''' <summary>
        ''' A colon at index 1 or 2 marks a one- or two-character identifier prefix such as "A:" or
        ''' "B3:", which is cut off; other commands are returned unchanged.
        ''' </summary>
        Public Shared Function KennKillFromCmd(ByVal cmd As String) As String
            Dim pos As Long
            pos = cmd.IndexOf(":")
            If pos = 1 Or pos = 2 Then
                Return GWString.TGWString.Mid(cmd, CInt(pos + 1), Integer.MinValue, -1)
            Else
                Return cmd
            End If
        End Function

        ''' <summary>
        ''' The collection is cleared first, then each extracted line is trimmed; empty lines and
        ''' lines beginning with '#' are not added.
        ''' </summary>
        Public Sub StrRgl2Coll(ByVal Block As String, ByRef coll As Collection)
            Dim zeile As String
            coll.Clear()
            While Not Block = ""
                zeile = Trim(GWString.TGWString.TBlock.ExtrLine(Block))
                If zeile = "" Then Continue While
                If zeile.StartsWith("#") Then Continue While
                coll.Add(zeile)
            End While

        End Sub

        ''' <summary>
        ''' Applies CopyFromDelim with ';' twice to the same text.
        ''' </summary>
        Public Function ExtractDate(ByVal ver As String) As String

            ver = GWString.TGWString.CopyFromDelim(ver, ";")
            Return GWString.TGWString.CopyFromDelim(ver, ";")

        End Function

        ''' <summary>
        ''' "AA" or "AA:" in any case is accepted first. Otherwise the identifier has at most three
        ''' characters, with a colon as third character, a letter A..Z first, and second either ':'
        ''' or a digit 1..9. With repair it is uppercased and gets a trailing colon, e.g. "b3"
        ''' becomes "B3:", while "A0" and "Z5" are rejected.
        ''' </summary>
        Public Shared Function IsKennValid(ByRef Kenn As String, Optional ByVal repair As Boolean = False) As Boolean
            Dim Low As String, Up, arg As String

            Kenn = Kenn.Trim
            If Kenn.ToUpper = "AA:" Or Kenn.ToUpper = "AA" Then
                If repair Then
                    Kenn = Kenn.ToUpper
                    If (Kenn = "AA") Then Kenn = "AA:"
                End If
                IsKennValid = True : Exit Function
            End If

            IsKennValid = False
            If Kenn.Length > 3 Then Exit Function
            If Kenn.Length = 3 Then If Not Kenn.EndsWith(":") Then Exit Function

            Low = GWString.TGWString.Mid(Kenn, 0, 1, -1).ToUpper
            If (Low < "A" Or Low > "Z") Then Exit Function
            ' Z allows only digits up to 4 because KennCodeStr tops out at 255: (255-1)\10 is 25,
            ' letter Z, and (255-1) Mod 10 + 1 is 5, digit "4".
            Up = IIf(Low = "Z", "4", "9")

            arg = GWString.TGWString.Mid(Kenn, 1, 1, -1)
            If Not arg = "" Then
                If arg = ":" Then
                    If Kenn.Length > 2 Then Exit Function
                Else
                    If (arg < "1" Or arg > Up) Then Exit Function
                End If
            End If
            If repair Then
                Kenn = Kenn.ToUpper
                If Not Kenn.EndsWith(":") Then Kenn = Kenn & ":"
            End If
            IsKennValid = True
        End Function

        ''' <summary>
        ''' Empty input or any '-' becomes "---" and the result is OK_keine; otherwise the
        ''' identifier is normalized in the caller's variable by IsKennValid with repair, and "AA:"
        ''' is accepted only when OK_AA is set.
        ''' </summary>
        Public Function IsKennValid3(ByRef Kenn As String, ByVal OK_keine As Boolean, OK_AA As Boolean) As Boolean
            Kenn = Kenn.Trim
            If Len(Kenn) = 0 Then Kenn = KENN_KEINE
            If Kenn.Contains("-") Then Kenn = KENN_KEINE
            If Kenn = KENN_KEINE Then Return OK_keine
            If Not IsKennValid(Kenn, True) Then Return False
            If Kenn = "AA:" Then Return OK_AA
            Return True
        End Function

        ''' <summary>
        ''' Codes outside 1..255 give "---". Ten codes share a letter; the first has no digit, the
        ''' rest use digits 1..9. E.g. 23: (22\10) gives "C" and 22 Mod 10 + 1 = 3 gives Chr(50) =
        ''' "2", so "C2:".
        ''' </summary>
        Public Shared Function KennCodeStr(ByVal code As Integer) As String
            Dim klett As String
            Dim knr As Integer

            If code > 255 Or code < 1 Then Return KENN_KEINE
            klett = Chr((code - 1) \ 10 + 65)
            knr = (code - 1) Mod 10 + 1
            If knr = 1 Then Return klett & ":"
            Return klett & Chr(knr + 47) & ":"
        End Function

        ''' <summary>
        ''' Inverse of KennCodeStr: "C2:" gives (67-65)*10+1+2 = 23 and "C:" gives 21, since
        ''' Val(":") is 0; "---" gives 0.
        ''' </summary>
        Public Function KennStringCode(ByVal Kenn As String) As Integer
            Dim retCode As Integer
            Kenn = Kenn.ToUpper

            If Kenn = KENN_KEINE Then Return CInt(0)
            If Not Val(Mid(Kenn, 2, 1)) = 0 Then
                retCode = (Asc(Left(Kenn, 1)) - 65) * 10 + 1 + Val(Mid(Kenn, 2, 1))
            Else
                retCode = (Asc(Left(Kenn, 1)) - 65) * 10 + 1
            End If
            Return retCode
        End Function

        ''' <summary>
        ''' Six-character prefixes are checked first, with '-' or '=' as separator, and the seventh
        ''' character separates DPA/DMA from DP/DM. Five-character prefixes follow. For "ecs" the
        ''' model is read from 1-based positions 5..9, so "ECS-U1602" gives "u1602", i.e. U1601.
        ''' </summary>
        Public Shared Function ELANTypeCode(ByVal TypeString As String) As ETypeCodes
            Dim Modell As String
            Dim Kuerzel As String
            ELANTypeCode = ETypeCodes.Unknown
            Kuerzel = Left(TypeString, 6).ToLower
            Select Case Left(TypeString, 6).ToLower
                Case "reg-da", "reg=da"
                    Return ETypeCodes.Reg_DA
                Case "reg-dp", "reg=dp"
                    If LCase(Left(TypeString, 7)) = "reg-dpa" Or LCase(Left(TypeString, 7)) = "reg=dpa" Then
                        Return ETypeCodes.Reg_DPA
                    Else
                        Return ETypeCodes.Reg_DP
                    End If
                Case "reg-dm", "reg=dm"
                    If LCase(Left(TypeString, 7)) = "reg-dma" Or LCase(Left(TypeString, 7)) = "reg=dma" Then
                        Return ETypeCodes.Reg_DMA
                    Else
                        Return ETypeCodes.Reg_DM
                    End If
                Case "pqi-da"
                    Return ETypeCodes.PQI_DA
                Case "pan-da"
                    Return ETypeCodes.Pan_DA
            End Select
            Kuerzel = LCase(Left(Kuerzel, 5))
            Select Case Kuerzel
                Case "reg-d", "reg=d"
                    Return ETypeCodes.Regler
                Case "pan-d", "pan=d"
                    Return ETypeCodes.Pan_D
                Case "pqi-d"
                    Return ETypeCodes.PQI_D
                Case "cpr-d"
                    Return ETypeCodes.CPR_D
                Case "eor-d"
                    Return ETypeCodes.EOR_D
                Case "mmu-d"
                    Return ETypeCodes.MMU_D
                Case Else
                    If Left(Kuerzel, 3) = "ecs" Then
                        Modell = LCase(Mid(TypeString, 5, 5))
                        Select Case Modell
                            Case "u1601", "u1602", "u1603"
                                Return ETypeCodes.U1601
                            Case "u1600", "u1615", "u1610"
                                Return ETypeCodes.U1600
                        End Select
                    End If
            End Select
            Return ETypeCodes.Unknown
        End Function

        ''' <summary>
        ''' Reverse mapping always uses '-' as separator, so a type parsed from "reg=da" comes back
        ''' as "REG-DA"; None gives "---", and any unlisted value gives "UNKNOWN".
        ''' </summary>
        Public Shared Function ELANTypeString(ByVal TypeCode As ETypeCodes) As String
            Select Case TypeCode
                Case ETypeCodes.Regler : Return "REG-D"
                Case ETypeCodes.Reg_DA : Return "REG-DA"
                Case ETypeCodes.Pan_D : Return "PAN-D"
                Case ETypeCodes.Pan_DA : Return "PAN-DA"
                Case ETypeCodes.Reg_DM : Return "REG-DM"
                Case ETypeCodes.Reg_DMA : Return "REG-DMA"
                Case ETypeCodes.Reg_DP : Return "REG-DP"
                Case ETypeCodes.Reg_DPA : Return "REG-DPA"
                Case ETypeCodes.CPR_D : Return "CPR-D"
                Case ETypeCodes.EOR_D : Return "EOR-D"
                Case ETypeCodes.MMU_D : Return "MMU-D"
                Case ETypeCodes.PQI_D : Return "PQI-D"
                Case ETypeCodes.PQI_DA : Return "PQI-DA"
                Case ETypeCodes.U1600 : Return "U1600"
                Case ETypeCodes.U1601 : Return "U1601"
                Case ETypeCodes.None : Return KENN_KEINE
                Case ETypeCodes.Unknown : Return "UNKNOWN"
                Case Else : Return "UNKNOWN"
            End Select
        End Function

        ''' <summary>
        ''' Keeps Copy2Delim's result for ';', removes every '+' and uppercases, so the result can
        ''' be matched by ELANTypeCode; empty input returns an empty string at once.
        ''' </summary>
        Public Shared Function ExtractType(ByVal rein As String) As String
            If rein = "" Then Return ""
            rein = GWString.TGWString.Copy2Delim(rein, ";")
            If rein.Contains("+") Then
                Return rein.Replace("+", "").ToUpper
            Else
                Return rein.ToUpper
            End If
        End Function

        Public Shared Function ExtractTypeCode(ByVal rein As String) As ETypeCodes
            Return ELANTypeCode(ExtractType(rein))
        End Function

        Public Function ECSTypeFromFile(ByVal fn As String) As Integer
            Return 0
        End Function

        Public Function ECSDialogFileMsg(ByVal kn As Integer, ByVal Kenn As String, ByVal befehl As String, ByRef antwort As String, fromfile As Boolean) As Boolean
            Return True
        End Function

    End Class

End Module
