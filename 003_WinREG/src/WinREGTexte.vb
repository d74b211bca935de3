''' <summary>
''' Supplies the program's user-interface texts in German, English and French, with one function per
''' language that maps a text key to a fixed string. All three take the same kind of key, such as
''' "err_connopen" or "id_cc_mnu_file", and look it up with a Select Case. A caller picks the
''' function for the active language and passes the key it needs. No state is kept and the functions
''' never call one another; any key a function does not list, the empty string included, comes back
''' as an empty string rather than Nothing or the key itself. Several texts carry %s markers, which
''' the functions return unchanged so that the caller can fill them in.
''' </summary>
Module WinREGTexte

#Region "Texte für deutsche Sprache / Textes for German language"
    ''' <summary>
    ''' Returns the German text for Name. Select Case tests its cases from top to bottom and takes
    ''' the first one whose value equals Name as a whole string. A key therefore matches only when
    ''' spelled exactly as listed, and a padded key such as "id_cancel " falls through to Case Else.
    ''' This is the only one of the three functions that lists "test", so that key gives an empty
    ''' string from the English and French functions.
    ''' </summary>
    Public Function TexteDeutsch(ByVal Name As String) As String

        ' Because the listed keys differ from one another, the order of the cases does not change
        ' which text is returned. Related keys, such as the tooltips further down, can therefore
        ' sit in any order.
        Select Case Name

            ' Three %s markers split the digits into four groups. Filling each marker with a line
            ' break gives four lines: 111, 222, 333 and 444.
            Case "test"
                'Keine übersetzung nötig, nur zum einbasteln von vbCrLf.
                Return "111%s222%s333%s444"

            ' Keys starting with err_ hold failure messages. Each err_ key in this block also
            ' appears in the English and French functions, so the same key works in every
            ' language.
            Case "err_nocom3"
                Return "Keine COM3 Geräte gefunden. Daher Wechsel zur Standardansicht."

            Case "err_servercreate"
                Return "Server konnte nicht erstellt werden. Bitte prüfen Sie Ihre Installation."

            Case "err_connopenreturn"
                Return "Fehler beim Öffnen der gewünschten Verbindung. Die vorherige wird wieder geöffnet."

            ' The single %s sits inside quotes, so the connection name the caller supplies appears
            ' quoted in the message. The English and French versions also carry exactly one
            ' placeholder.
            Case "err_connopen"
                Return "Fehler beim Öffnen des Kanals auf Verbindung '%s'"

            Case "err_connopenbefore"
                Return "Fehler beim Öffnen der bisher benutzten Verbindung '%s'"

            ' The text ends with a colon and a space, so device text appended directly after it is
            ' separated from the label.
            Case "err_txtfromstation"
                Return "Fehlermeldung aus dem Gerät: "

            ' Three %s markers come in a fixed order: the DevModID value, the DevSubType value,
            ' then the address. English and French keep this order, so filling the placeholders by
            ' position gives the right result in every language. The vbCrLf puts the request for
            ' contact on its own line.
            Case "err_unknown_modidsubtype"
                Return "Unbekannte Kombination von DevModID und DevSubType. (%s und %s auf Adresse %s)" & vbCrLf & "Bitte kontaktieren Sie a.fendevex."

            Case "err_nodevsfound"
                Return "Keine Geräte gefunden"

            Case "err_unknown"
                Return "Unbekannter Fehler"

            ' The placeholder comes first here, so the inserted name starts the message. A name X
            ' yields "X nicht gefunden im ELAN ...".
            Case "err_notinelan"
                Return "%s nicht gefunden im ELAN oder Timeout (ggfs. Verbindung unterbrochen)"

            Case "id_nograficsfile"
                Return "Diese Datei läßt sich nicht als Grafikdatei öffnen."

            Case "id_picture"
                Return "Bild"

            Case "id_colour"
                Return "Farbe"

            Case "id_cancel"
                Return "Abbrechen"

            ' The text has one ordinary space on each side, outside the angle brackets. The French
            ' version instead starts with a no-break space and has no trailing padding.
            Case "id_connstd"
                Return " < Standardverbindung > "

            ' The three id_seldev_ texts label a device-selection window: the list of devices, the
            ' active connection and the window title.
            Case "id_seldev_stationen"
                Return "Geräte auf dieser Verbindung:"

            Case "id_seldev_conn"
                Return "Aktive Verbindung:"

            Case "id_seldev_title"
                Return "Gerätewahl"

            Case "id_status"
                Return "Status"

            Case "id_stoerung"
                Return "Störung"

            Case "id_auf"
                Return "auf"

            Case "id_logactive"
                Return "Achtung: Logging ist aktiv!"

            ' The selview keys name view choices. "selviewnocom3" reads plainly "Standard" in all
            ' three languages, while the others are translated.
            Case "selviewtm"
                Return "Trafo-Monitor"

            Case "selviewwithio"
                Return "Standard mit Ein-/Ausgängen"

            Case "selviewcom3only"
                Return "nur I/O"

            Case "selviewnocom3"
                Return "Standard"

            Case "selviewdisplay"
                Return "Display"

            Case "frmsplash_txtcomment"
                Return "Suche nach COM3 Geräten ..."

            ' An empty key stops at this case and gets an empty string, the same result Case Else
            ' would give.
            Case ""
                Return ""

            ' File-dialog filters use the .NET "description|pattern" form. The part before the bar
            ' is shown to the user and the part after it selects files, so this entry lists only
            ' files ending in .dsk. Combining several filters into one string needs another bar
            ' between the pairs.
            Case "id_dsk_files"
                Return "Desktop-Dateien (*.dsk)|*.dsk"

            Case "id_files_rgl"
                Return "RGL-Dateien (*.rgl)|*.rgl"

            Case "id_files_udm"
                Return "RGL-Dateien (*.udm)|*.udm"

            Case "id_files_conns"
                Return "Verbindungs-Backup (*.dat)|*.dat"

            Case ""
                Return ""

            Case "id_cc_terminateall"
                Return "Alle WinREG Applikationen schließen?"

            ' The vbCrLf splits the message into two lines: why the panel did not start, and where
            ' an offline installer is found.
            Case "id_noframework3"
                Return "Das Panel konnte nicht gestartet werden, da das Microsoft .Net Framework 3.5 derzeit nicht installiert ist!" & vbCrLf & "Eine offline installierbare Version ist auf der WinREG Installations-CD enthalten."

            Case "id_eingaenge"
                Return "Eingänge"

            ' The _krz keys give short prefixes that end in a space, so a caller that adds the
            ' number 3 to "BE " gets "BE 3". Inputs use "BI " in English and "EL " in French,
            ' while relays ("R ") and analogue channels ("A ") keep the same letter in all three
            ' languages.
            Case "id_eingang_krz"
                Return "BE "

            Case "id_ausgaenge"
                Return "Relais"

            Case "id_ausgang_krz"
                Return "R "

            Case "id_ioana"
                Return "Analogkanäle"

            Case "id_ioana_krz"
                Return "A "

            Case "id_leds"
                Return "Virtuelle LEDs"

            Case "id_cc_alreadyrunning"
                Return "Es ist nur eine Instanz dieses Programms möglich."

            Case "id_cc_noconfig"
                Return "Auf diesem Computer befinden sich noch keine Konfigurationsdaten. Daher wird nun die Konfiguration gestartet."

            ' Two parts are joined by vbCrLf, so the request to contact the administrator shows on
            ' a line of its own.
            Case "id_err_mydocs"
                Return "Das WinREG-Verzeichnis konnte nicht unter dem User-Dokument-Verzeichnis angelegt werden. " & vbCrLf & "Bitte sprechen Sie mit Ihrem Administrator und beheben dieses Problem."

            ' The id_cc_mnu_ keys are menu captions. The load and save captions end with the
            ' single ellipsis character "…" rather than three dots, and every language lists the
            ' same fifteen menu keys.
            Case "id_cc_mnu_file"
                Return "Datei"

            Case "id_cc_mnu_dskload"
                Return "Desktop laden …"

            Case "id_cc_mnu_dsksave"
                Return "Desktop speichern …"

            Case "id_cc_mnu_dskloadcnc"
                Return "Desktop laden abbrechen"

            ' Both exit choices start with "Beenden:" followed by what is closed, either all
            ' applications or the server. The plain caption "Beenden" belongs to id_cc_mnu_exit.
            Case "id_cc_mnu_exitapps"
                Return "Beenden: Alle"

            Case "id_cc_mnu_termsrv"
                Return "Beenden: Server"

            Case "id_cc_mnu_exit"
                Return "Beenden"


            Case "id_cc_mnu_start"
                Return "Start"

            Case "id_cc_mnu_opt"
                Return "Optionen"

            Case "id_cc_mnu_config"
                Return "WinREG Konfiguration"

            Case "id_cc_mnu_conn"
                Return "Verbindungen"

            Case "id_cc_mnu_lang"
                Return "Sprache"

            Case "id_cc_mnu_view"
                Return "Ansicht"

            Case "id_cc_mnu_help"
                Return "Hilfe"

            Case "id_cc_mnu_info"
                Return "Info"

            Case "id_frmlang_title"
                Return "Sprachen"

            Case "id_frmabout_dev"
                Return "Entwickelt durch Dortavan DatenSysteme, D-12345 Musterstadt"

            Case "id_lang_change"
                Return "Sie haben die Sprache umgestellt. Um die Änderung wirksam zu machen sind alle Applikationen neu zu starten. (Verwenden Sie 'Desktop speichern/laden', um alle Applikationen zu speichern und wieder zu laden.)" & vbTab

            ' The id_frmsetupcc_ texts label a view-setup window: element size, background,
            ' background picture with a stretch option, background colour, and the two group-title
            ' options. Its title is the same word, "Ansicht", as the View menu caption.
            Case "id_frmsetupcc_title"
                Return "Ansicht"

            Case "id_frmsetupcc_elsize"
                Return "Elementgröße"

            Case "id_frmsetupcc_bg"
                Return "Hintergrund"

            Case "id_frmsetupcc_backpic"
                Return "Hintergrund-Bild"

            Case "id_frmsetupcc_stretch"
                Return "Bild einpassen (stretch)"

            Case "id_frmsetupcc_bgcol"
                Return "Hintergrund-Farbe"

            Case "id_frmsetupcc_hidegrptitle"
                Return "Gruppentitel ausblenden"

            Case "id_frmsetupcc_grptitleblack"
                Return "Schrift Gruppentitel schwarz"

            Case "id_frmsetupcc_"
                Return ""

            Case "id_frmsetupcc_"
                Return ""

            Case "id_frmsetupcc_"
                Return ""

            Case "id_frmsetupcc_"
                Return ""

            Case "id_frmsetupcc_"
                Return ""

            Case "id_frmsetupcc_"
                Return ""


            ' The tooltip keys id_cc_tooltip0 to id_cc_tooltip10 appear out of numeric order here,
            ' which has no effect because each key is distinct. Matching is on the whole string,
            ' so "id_cc_tooltip1" never picks up the text for "id_cc_tooltip10". All eleven
            ' numbers are present in each language, so a loop from 0 to 10 finds a text for every
            ' one.
            Case "id_cc_tooltip9"
                Return "Geräteparametrierung"

            Case "id_cc_tooltip8"
                Return "Gerätepanel anzeigen"


            Case "id_cc_tooltip2"
                Return "Schreiberdaten (Merkmal S1) vom Gerät lesen"

            Case "id_cc_tooltip3"
                Return "Visualisierung für Schreiberdaten (Merkmal S1)"

            Case "id_cc_tooltip4"
                Return "Parametrierung des Transformator-Monitoring-Moduls"

            Case "id_cc_tooltip5"
                Return "Parametrierung für den REG-DM(A)"

            Case "id_cc_tooltip6"
                Return "Service-Programm"

            Case "id_cc_tooltip7"
                Return "Terminal-Programm"

            Case "id_cc_tooltip0"
                Return "WinREG-Desktop öffnen"

            Case "id_cc_tooltip1"
                Return "WinREG-Desktop speichern"

            Case "id_cc_tooltip10"
                Return "Login-Manager"

            ' The two connection texts end in three plain dots. The related file filter
            ' "id_files_conns" selects *.dat files.
            Case "id_cc_connbackup"
                Return "Verbindungen sichern ..."

            Case "id_cc_connrestore"
                Return "Verbindungen wiederherstellen ..."


            Case ""
                Return ""

            ' Every unlisted key becomes an empty string, so a mistyped key shows a blank label
            ' instead of raising an error. A caller that must detect a missing text has to test
            ' for an empty result.
            Case Else
                Return ""

        End Select

    End Function
#End Region

#Region "Texte für englisch / Texts for English language"
    ''' <summary>
    ''' Returns the English text for Name, using the same whole-string lookup as the German
    ''' function. There is no "test" entry here, so that key reaches Case Else and returns an empty
    ''' string.
    ''' </summary>
    Public Function TexteEnglisch(ByVal Name As String) As String

        Select Case Name

            ' The English error texts keep the German placeholder positions. For example,
            ' "err_notinelan" still begins with its %s.
            Case "err_nocom3"
                Return "No COM3-Devices found. Standard View is displayed therefore."

            Case "err_servercreate"
                Return "Server could not be created. Please check your Installation."

            Case "err_connopenreturn"
                Return "Error when opening desired Connection. Connection before is reopened."

            Case "err_connopen"
                Return "Error while opening a Channel with Connection '%s'"

            Case "err_connopenbefore"
                Return "Also Error when opening Connection '%s'"

            ' The placeholder order matches German: the DevModID value, the DevSubType value, then
            ' the address. Positional filling therefore needs no change for English.
            Case "err_unknown_modidsubtype"
                Return "Unknown Pair of DevModID and DevSubType. (%s and %s at address %s)" & vbCrLf & "Please contact a.fendevex."

            Case "err_txtfromstation"
                Return "Errormessage coming from the Device: "

            Case "err_nodevsfound"
                Return "No Devices Found"

            Case "err_unknown"
                Return "Unknown Error"

            Case "err_notinelan"
                Return "%s not found at ELAN or timeout (possibly not connected)"


            Case "id_nograficsfile"
                Return "This file is not a valid Graphics File."

            Case "id_picture"
                Return "Picture"

            Case "id_colour"
                Return "Colour"

            Case "id_cancel"
                Return "Cancel"


            ' The spacing matches German, with one ordinary space on each side outside the angle
            ' brackets.
            Case "id_connstd"
                Return " < Standard Connection > "


            Case "id_seldev_stationen"
                Return "Devices on this Connection:"

            Case "id_seldev_conn"
                Return "Active Connection:"

            Case "id_seldev_title"
                Return "Select Device"

            Case "id_status"
                Return "Status"

            Case "id_stoerung"
                Return "Blocked"

            Case "id_auf"
                Return "on"

            Case "id_logactive"
                Return "Attention: The Logger is active!"


            Case "selviewtm"
                Return "Transformer-Monitor"

            Case "selviewwithio"
                Return "Standard with I/O"

            Case "selviewcom3only"
                Return "I/O Only"

            Case "selviewnocom3"
                Return "Standard"

            Case "selviewdisplay"
                Return "Display"

            Case "frmsplash_txtcomment"
                Return "Searching for COM3 Devices ..."


            ' Each filter keeps the "description|pattern" form. Only the description is
            ' translated, and the pattern after the bar is identical in all three languages.
            Case "id_dsk_files"
                Return "Desktop Files (*.dsk)|*.dsk"

            Case "id_files_rgl"
                Return "RGL Files (*.rgl)|*.rgl"

            Case "id_files_udm"
                Return "RGL-Dateien (*.udm)|*.udm"

            Case "id_files_conns"
                Return "Connection Backup (*.dat)|*.dat"

            Case "id_cc_terminateall"
                Return "Close all WinREG Applications?"


            ' As in German, vbCrLf splits the reason and the installer hint onto two lines.
            Case "id_noframework3"
                Return "The panel couldn't be started, because the the Microsoft .Net Framework 3.5 isn't installed at the moment." & vbCrLf & "An offline installable version is included on the WinREG installation CD."


            Case "id_eingaenge"
                Return "Binary Inputs"

            ' "BI " stands in for the German "BE ", so input 5 shows as "BI 5" in English.
            Case "id_eingang_krz"
                Return "BI "

            Case "id_ausgaenge"
                Return "Relays"

            Case "id_ausgang_krz"
                Return "R "

            Case "id_ioana"
                Return "Analogue Channels"

            Case "id_ioana_krz"
                Return "A "

            Case "id_leds"
                Return "Virtual LEDs"


            Case "id_cc_alreadyrunning"
                Return "Multiple instances of this program are not allowed."

            Case "id_cc_noconfig"
                Return "No configuration Data was found on this machine. Therefore the configuration program starts now."

            Case "id_err_mydocs"
                Return "WinREG Folder could not be created under the User-Document-Folder. " & vbCrLf & "Please contact Administrator and solve the problem."

            ' The menu captions cover the same keys as German, one for one, so changing language
            ' never leaves a menu key unmatched.
            Case "id_cc_mnu_file"
                Return "File"

            Case "id_cc_mnu_dskload"
                Return "Load Desktop …"

            Case "id_cc_mnu_dsksave"
                Return "Save Desktop …"

            Case "id_cc_mnu_dskloadcnc"
                Return "Cancel Load Desktop"

            Case "id_cc_mnu_exitapps"
                Return "Terminate: All"

            Case "id_cc_mnu_termsrv"
                Return "Terminate: Server"

            Case "id_cc_mnu_exit"
                Return "Exit"


            Case "id_cc_mnu_start"
                Return "Start"

            Case "id_cc_mnu_opt"
                Return "Options"

            Case "id_cc_mnu_config"
                Return "WinREG Configuration"

            Case "id_cc_mnu_conn"
                Return "Connections"

            Case "id_cc_mnu_lang"
                Return "Language"

            Case "id_cc_mnu_view"
                Return "View"

            Case "id_cc_mnu_help"
                Return "Help"

            Case "id_cc_mnu_info"
                Return "Info"


            ' This text and the menu caption id_cc_mnu_lang both read "Language", so the window
            ' title and the menu entry look the same.
            Case "id_frmlang_title"
                Return "Language"

            Case "id_frmabout_dev"
                Return "Developed by Dortavan DatenSysteme, D-12345 Musterstadt"


            Case "id_lang_change"
                Return "You have changed the language. To display the effect please start all applicatios newly. (Use 'Save/Load Desktop' to store and restart all running applications!)"


            ' The eight named id_frmsetupcc_ keys are present here as in German. The bare prefix
            ' "id_frmsetupcc_" is not listed, so it reaches Case Else and still yields an empty
            ' string.
            Case "id_frmsetupcc_title"
                Return "View"

            Case "id_frmsetupcc_elsize"
                Return "Element's Size"

            Case "id_frmsetupcc_bg"
                Return "Background"

            Case "id_frmsetupcc_backpic"
                Return "Background-Picture"

            Case "id_frmsetupcc_stretch"
                Return "Stretch Picture"

            Case "id_frmsetupcc_bgcol"
                Return "Background-Colour"

            Case "id_frmsetupcc_hidegrptitle"
                Return "Hide Group-Titles"

            Case "id_frmsetupcc_grptitleblack"
                Return "Fontcolour Group-Titles black"


            ' Here the tooltip keys run in numeric order from 0 to 10. The order only affects how
            ' the list reads, not the lookup.
            Case "id_cc_tooltip0"
                Return "Load WinREG desktop"

            Case "id_cc_tooltip1"
                Return "Save WinREG desktop"

            Case "id_cc_tooltip2"
                Return "Read recorder data (order code S1) from the device"

            Case "id_cc_tooltip3"
                Return "Visualisation of the recorder data (order code S1)"

            Case "id_cc_tooltip4"
                Return "Parameter setup for the Transformer Monitoring Module"

            Case "id_cc_tooltip5"
                Return "Parameter setup for the REG-DM(A)"

            Case "id_cc_tooltip6"
                Return "Service program"

            Case "id_cc_tooltip7"
                Return "Terminal program"

            Case "id_cc_tooltip8"
                Return "Show device panel"

            Case "id_cc_tooltip9"
                Return "Parameter setup"

            Case "id_cc_tooltip10"
                Return "Login manager"

            Case "id_cc_connbackup"
                Return "Save Connections ..."

            Case "id_cc_connrestore"
                Return "Restore Connections ..."


            Case ""
                Return ""

            ' An unknown key gives an empty string, just as in German, so the two functions behave
            ' the same for keys they lack.
            Case Else
                Return ""

        End Select

    End Function
#End Region

#Region "Texte für Französisch / Texts for French language"
    ''' <summary>
    ''' Returns the French text for Name with the same keys and lookup as the other two functions.
    ''' Like English, it has no "test" entry.
    ''' </summary>
    Public Function TexteFrancais(ByVal Name As String) As String

        Select Case Name

            Case "err_nocom3"
                Return "Aucun périphérique COM3 trouvé. Donc passage à l'affichage standard."

            Case "err_servercreate"
                Return "Le serveur n'a pas pu être créé. Veuillez vérifier votre installation."

            Case "err_connopenreturn"
                Return "Erreur lors de l'ouverture de la connexion souhaitée. La précédente sera réouverte"

            Case "err_connopen"
                Return "Erreur lors de l'ouverture de la voie sur la connexion '%s'"

            Case "err_connopenbefore"
                Return "Erreur lors de l'ouverture de la connexion précédemment utilisée '%s'"


            Case "err_txtfromstation"
                Return "Message d'erreur de l'appareil:"

            ' The same three placeholders appear in the same order, so a fill by position works
            ' unchanged.
            Case "err_unknown_modidsubtype"
                Return "Combinaison inconnue de DevModID et DevSubType. (%s et %s sur l'adresse %s)" & vbCrLf & "Veuillez contacter a.fendevex."

            Case "err_nodevsfound"
                Return "Aucun appareil trouvé"

            Case "err_unknown"
                Return "Erreur inconnue"

            ' The placeholder sits at the start, as in German and English, so the inserted name
            ' opens the message.
            Case "err_notinelan"
                Return "%s non trouvé sur l'ELAN ou délai dépassé (éventuellement perte de connexion)"

            Case "id_nograficsfile"
                Return "Ce fichier ne peut pas être ouvert en tant que fichier graphique."

            Case "id_picture"
                Return "Image"

            Case "id_colour"
                Return "Couleur"

            Case "id_cancel"
                Return "Annuler"

            ' ChrW(160) is the Unicode no-break space, placed before the bracketed text. The
            ' result is 21 characters: that space plus the 20 of "<Connexion standard>", with no
            ' space inside or after the brackets.
            Case "id_connstd"
                Return ChrW(160) & "<Connexion standard>"


            Case "id_seldev_stationen"
                Return "Appareils sur cette connexion:"

            Case "id_seldev_conn"
                Return "Connexion active:"

            Case "id_seldev_title"
                Return "Sélection d'appareil"

            Case "id_status"
                Return "Statut"

            Case "id_stoerung"
                Return "Perturbation"

            Case "id_auf"
                Return "sur"

            Case "id_logactive"
                Return "Attention: la journalisation est active!"


            Case "selviewtm"
                Return "Surveillance de transformateur"

            Case "selviewwithio"
                Return "Standard avec entrées/sorties"

            Case "selviewcom3only"
                Return "seulement E/S"

            Case "selviewnocom3"
                Return "Standard"

            Case "selviewdisplay"
                Return "Affichage"

            Case "frmsplash_txtcomment"
                Return "Rechercher des appareils COM3 ..."


            ' The French descriptions are translated, while the patterns after each bar match
            ' those of the other languages.
            Case "id_dsk_files"
                Return "Fichiers de bureau (*.dsk)|*.dsk"

            Case "id_files_rgl"
                Return "Fichiers RGL (*.rgl) |*.rgl"

            Case "id_files_udm"
                Return "Fichiers RGL (*.udm) |*.udm"

            Case "id_files_conns"
                Return "Connexion de sauvegarde (*.dat)|*.dat"

            Case "id_cc_terminateall"
                Return "Fermez toutes les applications WinREG?"

            ' Unlike German and English, this message is a single line with no vbCrLf part.
            Case "id_noframework3"
                Return "Le panneau n'a pas pu être démarré car Microsoft .Net Framework 3.5 n'est actuellement pas installé!"


            Case "id_eingaenge"
                Return "Entrées"

            Case "id_eingang_krz"
                ' "EL " has a trailing space, like the German and English prefixes, so a number
                ' appended directly follows after a gap. "A " and "R " below behave the same.
                Return "EL "

            Case "id_ausgaenge"
                Return "Relais"

            Case "id_ausgang_krz"
                Return "R "

            Case "id_ioana"
                Return "Voies analogiques"

            Case "id_ioana_krz"
                Return "A "

            Case "id_leds"
                Return "LED virtuelles"


            Case "id_cc_alreadyrunning"
                Return "Une seule session de ce programme est possible."

            Case "id_cc_noconfig"
                Return "Il n'y a pas encore de données de configuration sur cet ordinateur. La configuration est donc démarrée maintenant."

            Case "id_err_mydocs"
                Return "WinREG Folder could not be created under the User-Document-Folder. " & vbCrLf & "Please contact Administrator and solve the problem."

            Case "id_cc_mnu_file"
                Return "Fichier"

            Case "id_cc_mnu_dskload"
                Return "Télécharger le bureau ..."

            Case "id_cc_mnu_dsksave"
                Return "Enregistrer le bureau ..."

            Case "id_cc_mnu_dskloadcnc"
                Return "Annuler le chargement du bureau"

            Case "id_cc_mnu_exitapps"
                Return "Fermer: Tous"

            Case "id_cc_mnu_termsrv"
                Return "Fermer: Serveur"

            Case "id_cc_mnu_exit"
                Return "Fermer"


            Case "id_cc_mnu_start"
                Return "Début"

            Case "id_cc_mnu_opt"
                Return "Options"

            Case "id_cc_mnu_config"
                Return "Configuration WinREG"

            Case "id_cc_mnu_conn"
                Return "Raccordements"

            Case "id_cc_mnu_lang"
                Return "Langue"

            Case "id_cc_mnu_view"
                Return "Affichage"

            Case "id_cc_mnu_help"
                Return "Aide"

            Case "id_cc_mnu_info"
                Return "Info"


            Case "id_frmlang_title"
                Return "Langues"

            Case "id_frmabout_dev"
                Return "Développé par Dortavan DatenSysteme, D-12345 Musterstadt"


            Case "id_lang_change"
                Return "Vous avez changé la langue. Pour que la modification soit effective, toutes les applications doivent être redémarrées. (Utilisez 'Enregistrer/Charger le bureau' pour enregistrer et recharger toutes les applications.)"

            Case "id_frmsetupcc_title"
                Return "Affichage"

            Case "id_frmsetupcc_elsize"
                Return "Taille de l'élément"

            Case "id_frmsetupcc_bg"
                Return "Fond"

            Case "id_frmsetupcc_backpic"
                Return "Image de fond"

            Case "id_frmsetupcc_stretch"
                Return "Ajuster l'image (étirer)"

            Case "id_frmsetupcc_bgcol"
                Return "Couleur de fond"

            Case "id_frmsetupcc_hidegrptitle"
                Return "Masquer les titres de groupe"

            Case "id_frmsetupcc_grptitleblack"
                Return "Police des titres de groupe noire"

            ' The French tooltips follow the German key order: 9, 8, then 2 to 7, then 0, 1 and
            ' 10.
            Case "id_cc_tooltip9"
                Return "Configuration de l'appareil"

            Case "id_cc_tooltip8"
                Return "Afficher le panneau de l'appareil"

            Case "id_cc_tooltip2"
                Return "Lire les perturbogrammes (fonction S1) depuis l'appareil"

            Case "id_cc_tooltip3"
                Return "Visualisation des données de l'enregistreur (fonction S1)"

            Case "id_cc_tooltip4"
                Return "Paramétrage du module de surveillance de transformateur"

            Case "id_cc_tooltip5"
                Return "Paramétrage pour le REG-DM (A)"

            Case "id_cc_tooltip6"
                Return "Programme de services"

            Case "id_cc_tooltip7"
                Return "Programme Terminal"

            Case "id_cc_tooltip0"
                Return "Ouvrez le bureau WinREG"

            Case "id_cc_tooltip1"
                Return "Enregistrer le bureau WinREG"

            Case "id_cc_tooltip10"
                Return "Session Manager"

            Case "id_cc_connbackup"
                Return "Sécuriser les liaisons ..."

            Case "id_cc_connrestore"
                Return "Restaurer les liaisons ..."


            Case ""
                Return ""

            ' An unlisted key again yields an empty string, so all three functions share the same
            ' fallback.
            Case Else
                Return ""

        End Select

    End Function
#End Region

End Module
