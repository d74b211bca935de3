' Bit helpers read one bit or one two-bit field from an unsigned number, and a family of untyped
' interval helpers either checks a value against inclusive bounds, clamps it, or swaps in a
' fallback. The ByRef subs update the caller's variable in place, while the functions return a new
' value. The ring helpers wrap an index within 0 to count-1.
Option Explicit On

Imports System.Math


Module GWMath


    '2 hoch n Arrays:
    Public Pot2() As UInteger = {1, 2, 4, 8, 16, 32, 64, 128, 256, 512, 1024, 2048, 4096, 8192, 16384, 32768, 65536, 131072, 262144, 524288, 1048576, 2097152, 4194304, 8388608, 16777216, 33554432, 67108864, 134217728, 268435456, 536870912, 1073741824, 2147483648}

    ''' <summary>
    ''' Each entry is 3 shifted left by twice its index.
    ''' </summary>
    Public BitPairs() As UInteger = {3, 12, 48, 192, 768, 3072, 12288, 49152, 196608, 786432, 3145728, 12582912, 50331648, 201326592, 805306368}

    ''' <summary>
    ''' Masks with the Pot2 entry, and any nonzero result is True: zahl 5, Stelle 2 gives 5 And 4 =
    ''' 4, so True. Stelle above 31 runs past Pot2.
    ''' </summary>
    Function BitGetAt(ByVal zahl As UInteger, ByVal Stelle As Byte) As Boolean
        Return Convert.ToBoolean(zahl And Pot2(Stelle))
    End Function

    ''' <summary>
    ''' Shifts the wanted pair down to the lowest two bits and masks them: zahl 13, Stelle 1 gives
    ''' 13 &gt;&gt; 2 = 3, And 3 = 3.
    ''' </summary>
    Public Function BitGetPair(ByVal zahl As UInteger, ByVal Stelle As Byte) As Integer
        Return CType((zahl >> (Stelle * 2)) And 3, Integer)
    End Function


    '' --- Eingabe von Items in ein Feld: ------------------------------

    'Diese erste Version übergibt das zugewiesene Objekt als Wert:
    Public Function FitInterval(ByVal TestGroesse, ByVal GrU, ByVal GrO, ByVal init)
        ' Bounds are inclusive, and an out-of-range value is replaced by init rather than clamped:
        ' (12, 0, 10, 5) returns 5.
        If FitIntervalBool(TestGroesse, GrU, GrO) = True Then
            Return (TestGroesse)
        Else
            Return (init)
        End If
    End Function

    'Diese zweite Version überprüft nur, ob sich der Wert im Intervall befindet und setzt ihn ggf. auf Maximum oder Minimum
    Public Function FitInterval(ByVal TestGroesse, ByVal GrU, ByVal GrO)
        ' Clamps instead: (12, 0, 10) returns 10.
        If TestGroesse > GrO Then Return (GrO)
        If TestGroesse < GrU Then Return (GrU)
        Return (TestGroesse)
    End Function

    'Hier wird das Argument zugewiesen:
    Public Sub FitInterval2(ByRef TestGroesse, ByVal GrU, ByVal GrO)
        If TestGroesse > GrO Then
            TestGroesse = GrO
        ElseIf TestGroesse < GrU Then
            TestGroesse = GrU
        End If
    End Sub

    'diese Version gibt das Ergebnis einfach als boolschen Wert zurück:
    Public Function FitIntervalBool(ByVal x, ByVal GrU, ByVal GrO) As Boolean
        If x > GrO Then Return False
        If x < GrU Then Return False
        Return True
    End Function

    Public Function InInterval(ByVal x, ByVal GrU, ByVal GrO) As Boolean
        If x > GrO Then Return False
        If x < GrU Then Return False
        Return True
    End Function

    Function FitIntervalInt(ByVal TestGroesse As Object, ByVal GrU As Integer, ByVal GrO As Integer, Optional ByVal init As Integer = 0) As Integer
        ' The value goes through ToIntNull with init before being clamped, so out-of-range results
        ' become the bound, not init.
        Dim tmp As Integer = ToIntNull(TestGroesse, init)
        If tmp > GrO Then Return (GrO)
        If tmp < GrU Then Return (GrU)
        Return (tmp)
    End Function


    Function IsNumberChar(ByVal testobj) As Boolean
        ' Only the first character is tested, and an empty string fails in Substring.
        Dim t As Char = CType(testobj.ToString.Substring(0, 1), Char)  'nach Substring() ist es ein String: Der muss erst wieder in ein Character umgewandelt werden.
        If t >= "0" And t <= "9" Then Return True
        ' Signs and both decimal separators also count, so "-x" passes.
        If t = "-" Then Return True
        If t = "+" Then Return True
        If t = "," Then Return True
        If t = "." Then Return True

        Return (False)
    End Function



    Function IsDigit(ByVal testobj) As Boolean
        Dim t As Char = CType(testobj.ToString.Substring(0, 1), Char)
        If t >= "0" And t <= "9" Then Return True
        Return (False)
    End Function


    Function IsNumNull(ByVal testvar) As Boolean
        Return CBool(IsNumeric(testvar))
    End Function


    ''' <summary>
    ''' The caller must seed max before the first call.
    ''' </summary>
    Sub SetMaxIfBigger(ByRef max, ByVal vgl)
        If vgl > max Then max = (vgl)
    End Sub

    Sub SetMinIfSmaller(ByRef min, ByVal vgl)
        If vgl < min Then min = (vgl)
    End Sub

    Function RingSucc(ByVal stelle As Integer, ByVal count As Integer) As Integer
        ' Wraps the last index to 0: stelle 4, count 5 gives 0.
        Return ((stelle + 1) Mod count)
    End Function

    Function RingPred(ByVal stelle As Integer, ByVal count As Integer) As Integer
        If count = 0 Then Return (0)
        ' Adding count keeps the dividend non-negative, because VB Mod keeps the sign: stelle 0,
        ' count 5 gives 4.
        Return ((stelle + count - 1) Mod count)
    End Function


End Module
