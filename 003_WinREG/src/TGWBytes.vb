' Provides byte-array helpers for raw PDF data. IndexOf finds an ASCII marker by byte position,
' and PDFInsertObj uses it to find the end of the first object and splice new object text in
' behind it.
Option Strict Off
Option Explicit On

Public Class TGWBytes

    Public Shared Function IndexOf(ByVal ByteArray() As Byte, muster As String) As Integer
        ' Code page 1252 is a single-byte encoding, so each byte becomes exactly one character and
        ' the string index returned equals the byte offset (-1 if absent).
        Dim encoder As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
        Dim ByteArrayStr As String = encoder.GetString(ByteArray, 0, ByteArray.Length)
        Return ByteArrayStr.IndexOf(muster, StringComparison.Ordinal)
    End Function
    Public Shared Function PDFInsertObj(ByRef PDFTxt As Byte(), ObjText As String) As Byte()
        Dim Position As Integer
        Position = IndexOf(PDFTxt, "endobj")
        ' Step over the six characters of "endobj", then past any CR/LF bytes. For example, with
        ' "endobj" at offset 10 followed by CR LF, Position ends at 18, the start of the next
        ' line.
        Position += 6
        While PDFTxt(Position) = 13 Or PDFTxt(Position) = 10
            Position += 1
        End While

        ' Text >ObjText< in ByteArray wandeln
        Dim EinfügeTxt As Byte() = System.Text.Encoding.UTF8.GetBytes(ObjText)

        ' Ergebnis Pdf
        Dim ErgebnisPdf As Byte()
        ReDim ErgebnisPdf(PDFTxt.Count + EinfügeTxt.Count - 1)

        ' Einfügen in der Mitte
        Array.Copy(PDFTxt, 0, ErgebnisPdf, 0, Position)
        ' The result holds the bytes before Position, then the UTF-8 text, then the rest of the
        ' original, so its length is the sum of both inputs.
        Array.Copy(EinfügeTxt, 0, ErgebnisPdf, Position, EinfügeTxt.Count)
        Array.Copy(PDFTxt, Position, ErgebnisPdf, Position + EinfügeTxt.Count, PDFTxt.Count - Position)
        Return ErgebnisPdf

    End Function
End Class
