Partial Module FontsDef
    ' Defines character pixmaps of several character sets (fonts).
    ' Each character consists of a list of beginning x-coordinates and lengths of black segments.
    ' The first black segment always starts at x-coordinat 0, even if no pixel is black at all.
    ' Each list of black segment stdarts with the pizel width of the character (including the white space to the right)
    Public FontNr As Integer

    ''' <summary>
    ''' VB bounds are inclusive, so this holds 4 fonts, 256 characters and 8 numbers per character.
    ''' </summary>
    Public Fonts As Integer(,,) = New Integer(3, 255, 7) {}

    ''' <summary>
    ''' Fills all four font sets in Fonts.
    ''' </summary>
    Public Sub DefineFonts()
        DefineFont0()
        DefineFont1()
        DefineFont2()
        DefineFont3()
    End Sub
End Module
