Module GWMath
    ''' <summary>
    ''' Index equals bit position, so Pot2(n) is 2^n for n from 0 to 31, e.g. Pot2(5) = 32.
    ''' </summary>
    Public Pot2() As UInteger = {1, 2, 4, 8, 16, 32, 64, 128, 256, 512, 1024, 2048, 4096, 8192, 16384, 32768, 65536, 131072, 262144, 524288, 1048576, _
                               2097152, 4194304, 8388608, 16777216, 33554432, 67108864, 134217728, 268435456, 536870912, 1073741824, 2147483648}
#Region "Bitverknüpfung"
    ''' <summary>
    ''' Stelle must be 0 to 31, since Pot2 has no other indexes. Example: BitGetAt(5, 2) is True
    ''' because 5 And 4 = 4.
    ''' </summary>
    Public Function BitGetAt(ByVal zahl As UInteger, ByVal Stelle As Byte) As Boolean
        Return (zahl And Pot2(Stelle)) <> 0
    End Function
    Public Function BitGetPair(ByVal zahl As UInteger, ByVal Stelle As Byte) As Integer
        ' Pair n is bits 2n and 2n+1. Example: 14 with Stelle 1 gives (14 >> 2) And 3 = 3. Valid
        ' pairs are 0 to 15; the shift count is taken modulo 32, so Stelle 16 reads pair 0 again.
        Return (zahl >> (Stelle * 2)) And 3
    End Function
#End Region

#Region "Begrenzung auf Intervall"
    ''' <summary>
    ''' Eine Zahl auf einen Wertebereich begrenzen
    ''' </summary>
    ''' <param name="TestGroesse">Zu testende Größe </param>
    ''' <param name="GrU">Untergrenze</param>
    ''' <param name="GrO">Obergrenze</param>
    ''' <param name="init">Rückgabewert, falls TestGroesse außerhalb des Intervalls liegt</param>
    ''' <returns>TestGroesse falls in Intervall, sonst init</returns>
    Public Function FitInterval(ByVal TestGroesse, ByVal GrU, ByVal GrO, ByVal init) 'As Object
        If InInterval(TestGroesse, GrU, GrO) Then
            Return TestGroesse
        Else
            Return init
        End If
    End Function
    ''' <summary>
    ''' Eine Zahl auf einen Wertebereich begrenzen
    ''' </summary>
    ''' <param name="TestGroesse">Zu testende Größe </param>
    ''' <param name="GrU">Untergrenze</param>
    ''' <param name="GrO">Obergrenze</param>
    ''' <returns>TestGroesse falls in Intervall, aber sonst GrU bzw. GrO</returns>
    Public Function FitInterval(ByVal TestGroesse, ByVal GrU, ByVal GrO) 'As Object
        ' The upper bound is tested first, so with GrU 10, GrO 5 and 7 the result is 5.
        If TestGroesse > GrO Then
            Return GrO
        ElseIf TestGroesse < GrU Then
            Return GrU
        End If
        Return TestGroesse
    End Function
    ''' <summary>
    ''' Same clamping as FitInterval, but it overwrites the caller's variable.
    ''' </summary>
    Public Sub FitInterval2(ByRef TestGroesse, ByVal GrU, ByVal GrO)
        If TestGroesse > GrO Then
            TestGroesse = GrO
        ElseIf TestGroesse < GrU Then
            TestGroesse = GrU
        End If
    End Sub
#End Region

#Region "Werte bis ..."
    Public Function InInterval(ByVal x, ByVal GrU, ByVal GrO) As Boolean 'Boolean
        ' An empty or null bound drops that side of the test. Both bounds are inclusive, so x =
        ' GrO counts as inside.
        If GWString.ToStringNull(GrU, "") = "" Then
            Return Not x > GrO
        ElseIf GWString.ToStringNull(GrO, "") = "" Then
            Return Not x < GrU
        ElseIf x > GrO Then
            Return False
        ElseIf x < GrU Then
            Return False
        Else
            Return True
        End If
    End Function
#End Region
    Public Function FitIntervalInt(ByVal TestGroesse As Object, ByVal GrU As Integer, ByVal GrO As Integer, Optional ByVal init As Integer = 0) As Integer 'Integer
        Dim lTestGroesse As Integer
        ' Input that does not convert becomes init before clamping, so init itself is clamped:
        ' init 0 with GrU 1 returns 1.
        lTestGroesse = ToIntNull(TestGroesse, init)
        If lTestGroesse > GrO Then
            Return GrO
        ElseIf lTestGroesse < GrU Then
            Return GrU
        End If
        Return lTestGroesse
    End Function

#Region "Zeichenklassen"
    Public Function IsNumberChar(ByVal testobj) As Boolean
        Dim zeichen As Char
        ' Only the first character is tested; an empty string makes Substring throw.
        zeichen = testobj.ToString().Substring(0, 1)
        If ((zeichen >= "0") And (zeichen <= "9")) Then
            Return True
        ElseIf zeichen = "-" Then
            Return True
        ElseIf zeichen = "+" Then
            Return True
        ElseIf zeichen = "," Then
            Return True
        ElseIf zeichen = "." Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function IsDigit(ByVal testobj) As Boolean
        Dim zeichen As Char
        zeichen = testobj.ToString().Substring(0, 1)
        If ((zeichen >= "0") And (zeichen <= "9")) Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function IsNumNull(ByVal testvar) As Boolean
        Return IsNumeric(testvar)
    End Function
#End Region

#Region "Maximum | Minimun merken"
    Public Sub SetMaxIfBigger(ByRef max, ByVal vgl) 'Maximun einer Menge merken
        ' max must hold a start value before the first call.
        If vgl > max Then
            max = vgl
        End If
    End Sub
    Public Sub SetMinIfSmaller(ByRef min, ByVal vgl) 'Minimum einer Menge merken
        If vgl < min Then
            min = vgl
        End If
    End Sub
#End Region

#Region "Ringlistenberechnungen"
    ''' <summary>
    ''' Position eines Ringlisten-Folgeelementes bereichnen
    ''' </summary>
    ''' <history>
    ''' <para>15.5.2012     Die Funktion gab das Element vor dem neuen aus. Umprogrammiert.</para>
    ''' </history>
    Public Function RingSucc(ByVal stelle As Integer, ByVal count As Integer) As Integer 'integer
        ' count 0 raises a division by zero here; RingPred guards against it. Example: 4 with
        ' count 5 gives 0.
        Return (stelle + 1) Mod count
    End Function
    Public Function RingPred(ByVal stelle As Integer, ByVal count As Integer) As Integer 'integer
        If count = 0 Then
            Return 0
        End If
        ' Adding count keeps the left operand non-negative, so position 0 with count 5 wraps to 4
        ' instead of -1.
        Return (stelle + count - 1) Mod count
    End Function
#End Region

End Module

''' <summary>
''' Ein Minimum-Infoobjekt zur Nutzung in Anwendungen der Klasse TGWDepp.
''' </summary>
Public Class TGWDeppMeta
    Public Minimum = Nothing
    Public Maximum = Nothing
    Public DefaultVal = Nothing
End Class
