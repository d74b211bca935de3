Imports ELAN_HRSrv
Imports GWString
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls

'Deklarationen
Module modViewMan
	''' <summary>
	''' LED image slots, in the order of the device's colour codes.
	''' </summary>
	Enum ColorIndex
		Schwarz = ERegLColor.Off
		Rot = ERegLColor.Red
		Grün = ERegLColor.Green
		Orange = ERegLColor.Orange
	End Enum
	''' <summary>
	''' PictureBox that shows one of four LED images, chosen by using a ColorIndex value directly as
	''' an index into ImageLED.
	''' </summary>
	Class TLED
		Inherits PictureBox
        Private Const ColorMaxNdx As Byte = 3
        ''' <summary>
        ''' Four slots, 0 to ColorMaxNdx. Every ColorIndex value used as an index must fall in 0..3,
        ''' or the assignment throws IndexOutOfRangeException.
        ''' </summary>
        Private ImageLED(ColorMaxNdx) As Object
        Private ColorOn_ As Integer
        Private ColorOff_ As Integer
        Private State_ As Integer

        ''' <summary>
        ''' The images must be loaded before NewIntern runs, because NewIntern sets State and State
        ''' reads ImageLED. ColorOn and ColorOff are stored as given here, without ValidateColor.
        ''' </summary>
        Sub NewIntern2(ByVal Frame As Control, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, Optional ByVal ColorOn As Integer = ColorIndex.Rot, Optional ByVal ColorOff As Integer = ColorIndex.Schwarz)
#Disable Warning BC42016 ' Konvertierung von "Object" nach "Image".
            ImageLED(0) = My.Resources.LED_Off
#Enable Warning BC42016 ' Konvertierung von "Object" nach "Image".
#Disable Warning BC42016 ' Konvertierung von "Object" nach "Image".
            ImageLED(ColorIndex.Rot) = My.Resources.LED_Red_On
#Enable Warning BC42016 ' Konvertierung von "Object" nach "Image".
#Disable Warning BC42016 ' Konvertierung von "Object" nach "Image".
            ImageLED(ColorIndex.Grün) = My.Resources.LED_Green_On
#Enable Warning BC42016 ' Konvertierung von "Object" nach "Image".
#Disable Warning BC42016 ' Konvertierung von "Object" nach "Image".
            ImageLED(ColorIndex.Orange) = My.Resources.LED_Amber_On
#Enable Warning BC42016 ' Konvertierung von "Object" nach "Image".
            ColorOn_ = ColorOn
            ColorOff_ = ColorOff
            NewIntern(Frame, x, y, w, h)
        End Sub
        Private Sub NewIntern(ByVal Frame As Control, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
            Left = x
            Top = y
            Height = h
            Width = w
            Visible = True
            SizeMode = PictureBoxSizeMode.StretchImage
            ' The LED always starts with the Schwarz image, whatever ColorOff is.
            State = ColorIndex.Schwarz
            Frame.Controls.Add(Me)
        End Sub

		''' <summary>
		''' Only Farben(0) is read, so Farben needs at least one element. The off colour is always
		''' Schwarz.
		''' </summary>
		Public Sub New(ByVal Frame As Control, ByVal Farben() As Color, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
            Dim ci As Integer = ColorNdxByColor(Farben(0))
            NewIntern2(Frame, x, y, w, h, ci, ColorIndex.Schwarz)
		End Sub

		''' <summary>
		''' Only the stored colours change. The image shown stays until State or StateOn is set
		''' again.
		''' </summary>
		Sub UpdateColors(ByVal ColorOn As Integer, ByVal ColorOff As Integer)
            ColorOn_ = ValidateColor(ColorOn)
            ColorOff_ = ValidateColor(ColorOff)
        End Sub
        ''' <summary>
        ''' Color equality also compares the known-colour name, so a Color built from the same ARGB
        ''' value as Green or Orange falls to Rot. ColorOff_ is left unchanged.
        ''' </summary>
        Sub UpdateColors(ByVal Farben() As Color)
            Select Case Farben(0)
                Case Color.Green
                    ColorOn_ = ColorIndex.Grün
                Case Color.Orange
                    ColorOn_ = ColorIndex.Orange
                Case Else
                    ColorOn_ = ColorIndex.Rot
            End Select
        End Sub
        ''' <summary>
        ''' True whenever State_ differs from ColorOff_, so any non-off colour reads as on, not only
        ''' ColorOn_. If ColorOn_ equals ColorOff_, setting True reads back False.
        ''' </summary>
        Property StateOn() As Boolean
            Get
                Return CBool(State_ <> ColorOff_)
            End Get
			Set(ByVal Value As Boolean)
				State = CInt(IIf(Value, ColorOn_, ColorOff_))
			End Set
		End Property
        Property State() As Integer
            Get
                Return State_
            End Get
            Set(ByVal Value As Integer)
                ' The value is clamped before indexing, so any integer is accepted.
                State_ = ValidateColor(Value)
                Image = ImageLED(State_)
            End Set
        End Property
        ''' <summary>
        ''' Anything above Orange becomes Orange, and anything at or below Schwarz becomes Schwarz.
        ''' </summary>
        Private Function ValidateColor(ByVal NewColor As Integer) As Integer
            If NewColor > ColorIndex.Orange Then
                Return ColorIndex.Orange
            ElseIf NewColor <= ColorIndex.Schwarz Then
                Return ColorIndex.Schwarz
            Else
                Return NewColor
            End If
        End Function
	End Class

	'TViewBase:
	'Basisklasse für Anzeigen, die gezeichnet oder aktualisiert werden.
	'Unterklassen: 2-Spaltige LED-Anzeige ohne Beschriftung
	Public MustInherit Class TViewBase
#Region "protected settings"
        Friend Const ExtraWideFactor As Double = 2.1
		Friend Const DESCR_HEIGHT As Integer = 15 'Höhe einer Beschriftung
        Friend Const DIFF_DESCRFRAME As Integer = 30 'Abstand Frame links -> Descrs
		Friend Const RandOben As Integer = 10 'Abstand innerer Rand oben -> Beschriftung
        ''' <summary>
        ''' The constructor always overwrites this before any layout, so the 8 never reaches the
        ''' layout.
        ''' </summary>
        Friend ItemsProSpalte As Integer = 8  'Anzahl Items in einer Spalte
        Public Width As Integer    'Breite X

        Public DeviceIndex As Integer 'Kartenummer (1..Max)

		Protected Channels_() As Integer 'Kanalzahl je REG-L Anforderung (4 oder 32 Bits)
        Protected HasMaps As Boolean = False
#End Region

#Region "Friend vars"
        Friend Frame As PanelControl
        Friend Breite As Integer  'Breit einer Spalte
		Friend ItemCount As Byte 'Kanalzahl (= 1 bei DIG_OUT)
		Friend Adresse As Integer 'Lokales Gerät
		Friend SpecialsTag As String
#End Region

#Region "Private Fields"
		Public FormatString() As String
        Protected ZweiSpalten As Boolean 'True wenn 2 Spalten dargestellt werden sollen
        Protected SpaltenZahl As Integer 'Anzahl Spalten jeweils ItemsProSpalte Devices
        Protected RegLCommand_ As String 'Name des REG-L Commands (ev. mit vorgesetzster Adresse)
		Protected REGLDescr_Intern As String 'REG-L Full Descrption (ohne Adresse)
		Protected CodierungStatus As EAntwortCodierung 'Codierung der REG-L Geräteantwort  :Actual
		Protected CodierungDescr As EAntwortCodierung 'Codierung der REG-L Geräteantwort  :ACTMAX 
		''' <summary>
		''' The constructor sets this to 30 for ViewVerticalWide and ViewExtraWide, before any row
		''' positions are computed.
		''' </summary>
		Protected DeltaY As Integer = 24
		Protected Const DeltaYWide As Integer = 30
		Friend Katogorie As EEAKategorie 'Gerätekategorie (ev. Ausnahme relevant)
        ''' <summary>
        ''' Created empty at the end of the constructor. While it is empty, AntwortMod2Map returns
        ''' the answer unchanged.
        ''' </summary>
        Friend LEDPosInAntwort As List(Of Integer)
#End Region

#Region "public methods"
        Public MustOverride Sub UpdateView(ByVal REGLAntwort As String)
        Public MustOverride Sub UpdateDescrs(ByVal REGLAntwort As String)
        Public MustOverride Sub UpdateDescrs(ByVal REGLAntwort As String, Kanal As Integer)
        Public MustOverride Sub UpdateColors(ByVal RegLFarbCodes() As Integer)
        Public MustOverride Sub UpdateUnits(ByVal Units() As String)
		Public MustOverride Sub Setup(ByVal DevAdr As Integer, ByVal RegL As String, ByVal CmdDescr As String, ByVal MapsExist As Boolean, ByVal CodierungSt As EAntwortCodierung, ByVal CodierungDe As EAntwortCodierung, ByVal DeviceKat As EEAKategorie)
		Public MustOverride Function ValueWidth() As Integer 'breite Wertfelder links rechts
        'Antwort auf umsortierte Map
        Public Function AntwortMod2Map(antwort As String) As String
            AntwortMod2Map = ""
            If LEDPosInAntwort.Count = 0 Then
                Return antwort
            End If
            For i = 0 To ItemCount - 1
                AntwortMod2Map = AntwortMod2Map + TGWString.TToken.GetAtNr(antwort, ";", LEDPosInAntwort(i)) + ";"
            Next
        End Function
#End Region

#Region "Constructors"
        '   ZielForm: worauf gezeichnet wird
        '   Titel: Titel oberhalb Panel (Wenn "", wird kein Titel dargestellt)
        '   ItemCount: Anzahl LEDs, Spalten mit Steuerknöpfen usw.
        '   Channels: Anzahl Kanäle je Gerät (kann mehr als 1 sein, wenn 1 REG-L Cmd mehrere Werte anfordert)
        '   BaseText: Nummerierungs-Theil der Beschriftungen
        '   DescrWidth: Breite der Beschriftung

        Public Sub New(ByVal ZielForm As System.Windows.Forms.Form, ByRef ZielPanel As Object, ByVal ItemCount As Integer, ByVal Channels() As Integer, ByVal Titel As String, ByVal BaseText As String, ByVal DescrWidth As Integer, ByVal x_Karte As Integer, ByVal DevIndex As Integer, ByVal Darstellung As frmPanelBase.TVIEW_MODI, ByVal HeightFixed16 As Boolean, Optional ByVal y As Integer = 32, Optional ByVal LEDBilder() As Image = Nothing)

            If Darstellung = frmPanelBase.TVIEW_MODI.ViewWideY Then
                DeltaY = 30
            ElseIf Darstellung = frmPanelBase.TVIEW_MODI.ViewWideY Then
                DeltaY = 30
            End If

            Me.DeviceIndex = DevIndex
            ' CByte throws OverflowException for ItemCount above 255 or below 0.
            Me.ItemCount = CByte(ItemCount)
            ReDim Channels_(Channels.GetUpperBound(0))
            ' Channels_ refers to the caller's array, not a copy. A Channels of Nothing throws at
            ' GetUpperBound.
            Channels_ = Channels

            ' Rows are rounded up: ItemCount 7 gives 3 + 1 = 4 rows, so the second column holds 3.
            If Darstellung = frmPanelBase.TVIEW_MODI.View2Spalten Then
                SpaltenZahl = 2
                ItemsProSpalte = ItemCount \ 2
                If ItemCount Mod 2 = 1 Then
                    'ungerade Anzahl
                    ItemsProSpalte = ItemsProSpalte + 1
                End If
            Else
                ' One column holds at most 16 rows: ItemCount 20 gives 16 rows and (19 \ 16) + 1 =
                ' 2 columns. HeightFixed16 keeps the frame 16 rows tall for fewer items.
                If ItemCount > 16 Then
                    ItemsProSpalte = 16
                Else
                    ItemsProSpalte = CInt(IIf(HeightFixed16, 16, ItemCount))
                End If
                ' ItemCount 0 with HeightFixed16 False makes ItemsProSpalte 0, and this division
                ' throws DivideByZeroException.
                SpaltenZahl = (ItemCount - 1) \ ItemsProSpalte + 1
            End If
            ' ValueWidth is the subclass override and runs before the subclass constructor body,
            ' so it must not depend on state set there. DescrWidth 100 and ValueWidth 60 give
            ' Breite 190, and two columns give Width 380.
            Breite = DescrWidth + DIFF_DESCRFRAME + ValueWidth()
            Width = Breite * SpaltenZahl

            Frame = New PanelControl
            With Frame
                .Left = x_Karte
                .Top = y
                ' 12 is the top offset of the first row and 4 the bottom margin: 8 rows at DeltaY
                ' 24 give 12 + 192 + 4 = 208.
                .Height = 12 + ItemsProSpalte * DeltaY + 4
                If SpaltenZahl > 1 Then
                    .Width = SpaltenZahl * Breite
                Else
                    .Width = Breite
                End If
                .Text = Titel 'Kreiert über dem Panel einen Text
                .BorderStyle = BorderStyles.Flat
                .Visible = True
            End With

            ' Without ZielPanel the frame sits at x_Karte, y on the form. Inside a panel it is
            ' docked to fill, so these position and size values no longer apply. ZielPanel is late
            ' bound and must expose Controls.
            If ZielPanel Is Nothing Then
                ZielForm.Controls.Add(Frame)
            Else
                Frame.Dock = System.Windows.Forms.DockStyle.Fill
                ZielPanel.Controls.Add(Frame)
            End If

            'oben Beschriftung mit Gerätetyp und EInbau auf Steckplatz x
            Dim lblR As New Label
            ' The title label always goes onto ZielForm, 21 px above the frame top, even when the
            ' frame is docked into ZielPanel. Breite 190 gives an offset of 9.5, rounded to 10.
            With lblR
                .Left = CInt(x_Karte + 0.05 * Breite)
                .Top = y - 21
                .Font = New System.Drawing.Font("", 8, FontStyle.Bold)
                .Height = 25
                .Text = Titel
                .AutoSize = True
            End With
            ZielForm.Controls.Add(lblR)

			Dim iSpalte As Integer
			Dim iItemNdx As Integer
			For i As Integer = 0 To ItemCount - 1
                ' Items fill one column before the next: with ItemsProSpalte 8, item 10 lands in
                ' column 1, row 2.
                iSpalte = i \ ItemsProSpalte
                iItemNdx = i Mod ItemsProSpalte


                Frame.Controls.Add(NewFieldDescr(i, CInt(5 + iSpalte * Breite), CInt(12 + iItemNdx * DeltaY), DescrWidth, BaseText))

                ' When LEDBilder is given, it needs at least ItemCount entries. A Nothing entry
                ' keeps the text label for that item.
                If LEDBilder IsNot Nothing Then
                    If LEDBilder(i) IsNot Nothing Then
                        Frame.Controls.Add(NewLEDPicture(i, CInt(5 + iSpalte * Breite), CInt(12 + iItemNdx * DeltaY), LEDBilder(i)))
                        ' The label is found by the name NewFieldDescr gave it, so both name
                        ' patterns must stay in step. The picture takes the label's place.
                        Frame.Controls("txtLED" & i).Visible = False 'aktueller Name der LED
                    End If
                End If
            Next i
            LEDPosInAntwort = New List(Of Integer)  'Platzierung der LEDs in Antwort REG-L
        End Sub
#End Region

        'Neuen "Descr"-Text &Prefix erfinden (Digitale Werte, Analoge Werte)
        'Beschriftung erstellen (Ergibt instanziiertes Label)
        Private Function NewFieldDescr(ByVal Index As Integer, ByVal x As Integer, ByVal y As Integer, ByVal DescrWidth As Integer, ByVal BaseText As String) As Label
            Dim lbl As New Label
            With lbl
                ' Numbering is 1-based: BaseText "E" and Index 0 give "E1". An empty BaseText
                ' leaves the label blank.
                .Text = IIf(BaseText = "", "", BaseText & (Index + 1))
                .Name = "txtLED" & Index
                .AutoSize = False
                .SendToBack()
                .Left = x
                .Width = DescrWidth
                .Top = y
                .Height = DESCR_HEIGHT
                .Font = New System.Drawing.Font("", 8, FontStyle.Regular)
            End With
            Return lbl
        End Function

        'Beschriftung erstellen für Wert
        Friend Function NewFieldValue(ByVal Index As Integer, ByVal x As Integer, ByVal y As Integer, ByVal wid As Integer) As Label
            Dim lbl As New Label
            With lbl
                .Name = "txtValue" & Index
                .Text = "0"
                .TextAlign = System.Drawing.ContentAlignment.BottomRight
                .AutoSize = False
                .Left = x
                .Width = wid
                .Top = y
                .Height = DESCR_HEIGHT
                .BorderStyle = BorderStyle.Fixed3D
                .BackColor = Color.PaleGreen
            End With
            Return lbl
        End Function

        Private Function NewLEDPicture(ByVal Index As Integer, ByVal x As Integer, ByVal y As Integer, ByVal pic As System.Drawing.Image) As PictureBox
            Dim LED As New PictureBox
            With LED
                .Name = "picLED" & Index
                .AutoSize = False
                .SizeMode = PictureBoxSizeMode.StretchImage
                .Image = pic

                .Left = x
                ' The size is fixed at 45 x 14 regardless of DescrWidth, and the image is
                ' stretched to fit.
                .Width = 45
                .Top = y - 1
                .Height = 14
            End With
            Return LED
        End Function

        Public Function RegLCommand() As String
            Return RegLCommand_
        End Function
        Public Function RegLDescr() As String
            Return REGLDescr_Intern
        End Function
    End Class 'TViewBase

End Module 'modViewMan
