''' <summary>
''' Four fixed RGB colours shared across the program's user interface.
''' </summary>
Public Module FendevexData
    Public ColorEbOrange As Color = Color.FromArgb(237, 92, 41)
    Public ColorEbHellGrau As Color = Color.FromArgb(217, 214, 219)
    Public ColorEbDunkelGrau As Color = Color.FromArgb(158, 163, 176)
    Public ColorEbBlau As Color = Color.FromArgb(33, 145, 189)
End Module
