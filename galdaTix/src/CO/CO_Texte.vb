' Holds German description texts for configurable settings, grouped by banner comments into
' packages, cuts, headers, cutting lines and measurement. Each entry is a compile-time string
' constant visible only inside the assembly. Most names carry a unit suffix (_MM, _Pix, _Points,
' _Int, _Grad) that matches the unit written in the text, so a maintainer can pair the setting
' with the unit its value uses.
Namespace CO
    Friend Module CO_Texte

        '##################################################################################################################################
        '######################################################### Packages ##################################################################
        '##################################################################################################################################

        Friend Const Use_Master = "Eigenschften von übergeodnetem Objekt übernehmen=ja, einene Einstellungen=nein"
        ''' <summary>
        ''' The name, point size, bold and italic texts describe the parts of one font setting, and
        ''' Font describes the group as a whole.
        ''' </summary>
        Friend Const Font_Name = "Name der Schriftart"
        Friend Const Font_Height_Pt = "Grösse der Schriftart in Points"
        ''' <summary>
        ''' The text describes a template in which a variable name written in square brackets is
        ''' substituted by the value of that variable.
        ''' </summary>
        Friend Const Text_Masked = "der Text, in dem zu ersetzende Variablen in eckigen Klammern ersetzt werden mit dem Wert der Variable"
        ''' <summary>
        ''' The description says this fallback template applies when the result of the Text_Masked
        ''' template does not fit the available size.
        ''' </summary>
        Friend Const Text_Masked_Altenative = "wird verwendet wenn 'Text_Masked' nicht in vorhandene Größe passt"
        Friend Const Font = "die Eigenschaften der Schriftart"
        Friend Const Bold = "Schriftart ist fett"
        Friend Const Italic = "Schriftart ist kursiv"
        ''' <summary>
        ''' A single setting covers both horizontal and vertical alignment.
        ''' </summary>
        Friend Const Alignment = "Textausrichtung horizontal und vertikal"

        Private Const TS = "Textschablone für "

        ''' <summary>
        ''' Header settings are a yes/no switch, a size in points and a bold flag.
        ''' </summary>
        Friend Const Draw_Headers = "Überschriften (ja/nein)"
        Friend Const FontSize_Headers_Points = "Überschriften Schriftgrösse (Points)"
        Friend Const FontBold_Headers = "Überschriften Schrift fett"

        ''' <summary>
        ''' Snip texts have a template, a size in points and a position setting.
        ''' </summary>
        Friend Const SnipText = "Textschablone für Schnittexte"
        Friend Const FontSize_Snips_Points = "Schnitte Schriftgröße (Points)"
        Friend Const SnipTextPosition = "Position der Schnittexte"



        ''' <summary>
        ''' Overview templates come in lying (liegend) and standing (stehend) variants, matching the
        ''' Liegend and Stehend members of the Ansicht enum, while the detail view uses a single
        ''' template.
        ''' </summary>
        Friend Const Cuttext_Uebersicht_Liegend = "Textschablone für Zuschnittstexte in Übersicht - liegend"

        Friend Const Cuttext_Uebersicht_Stehend = "Textschablone für Zuschnittstexte in Übersicht - stehend"
        Friend Const Cuttext_Detail = "Textschablone für Zuschnittstexte in Detailansicht"


        ''' <summary>
        ''' Rest texts have only a detail-view template.
        ''' </summary>
        Friend Const Resttext_Detail = "Textschablone für Resttexte in Detailansicht"


        ''' <summary>
        ''' Package texts have a detail template plus lying and standing overview templates.
        ''' </summary>
        Friend Const Packagetext_Detail = "Textschablone für Packmustertexte in Detailansicht"
        Friend Const Packagetext_Uebersicht_Liegend = "Textschablone für Packmustertexte in Übersicht - liegend"
        Friend Const Packagetext_Uebersicht_Stehend = "Textschablone für Packmustertexte in Übersicht - stehend"

        ''' <summary>
        ''' Both entries are yes/no display switches, one for dimensioning and one for cutting
        ''' lines.
        ''' </summary>
        Friend Const Show_Bemassung = "zeige Bemassung (ja/nein)"
        Friend Const Show_Schnittlinien = "zeige Schnittlinien (ja/nein)"


        ''' <summary>
        ''' Two size limits apply to all texts, a starting size and a minimum size, both in points.
        ''' </summary>
        Friend Const Text_Mindest_Hoehe_Points = "alle Texte --> Mindestschriftgrösse (Points)"
        Friend Const Text_Start_Hoehe_Points = "alle Texte --> Startschriftgrösse (Points)"


        ''' <summary>
        ''' Colors are given as one signed 32-bit ARGB integer, which the Color extension in
        ''' mExtensions turns into a Color through FromArgb.
        ''' </summary>
        Friend Const Color_Opti_Rests = "Farbe der Rest asls ARGB-32-Bit Zahl"


        ''' <summary>
        ''' The overview and the detail view have separate view settings for packages.
        ''' </summary>
        Friend Const AnsichtPGs_Uebersicht = "Ansicht der Packmuster in der Übersicht"
        Friend Const AnsichtPGs_Einzeln = "Ansicht des Packmusters in der Detailansicht"

        ''' <summary>
        ''' Overview frame values are in pixels and the frame color is ARGB, while the spacing
        ''' between packages further down is in millimetres.
        ''' </summary>
        Friend Const Package_FrameBorder_Width_Pix = "in Übersicht-Randbreite (Pixel)"
        Friend Const Package_FrameBorder_Offset_To_Clip_Pix = "in Übersicht-Randabstand zum Zeichnungsrechteck (Pixel)"
        Friend Const Package_FrameBorder_Offset_To_Package_Pix = "in Übersicht-Randabstand zum Packmusterbild (Pixel)"
        Friend Const Package_FrameBorder_Color_Int = "in Übersicht-Randfarbe (ARGB)"

        Friend Const Package_Offset_Uebersicht_MM = "in Übersicht-Abstand der Packmuster zueinander (mm)"


        ''' <summary>
        ''' Detail width has separate lying and standing values in mm, and the overview has only a
        ''' maximum width.
        ''' </summary>
        Friend Const Package_Breite_MM_Einzeln = "in Detailansicht liegend - Breite eines Packmusters (mm)"
        Friend Const Package_Breite_MM_Einzeln_Stehend = "in Detailansicht stehend - Breite eines Packmusters (mm)"
        Friend Const Package_Breite_MM_Max_Uebersicht = "in Übersicht-maximale Breite eines Packmusters"


        Friend Const Packages_SortMode = "Sortierfolge der Packmuster"


        ' ##################################################################################################################################
        ' #################################################### Zuschnitte ##################################################################
        ' ##################################################################################################################################
        Friend Const Blanc_Border_Color_Int = "Randfarbe der Rohlinge (ARGB)"
        ''' <summary>
        ''' Blank and cut border colors are separate ARGB settings.
        ''' </summary>
        Friend Const Cut_Border_Color_Int = "Randfarbe der Zuschnitte (ARGB)"


        ' ##################################################################################################################################
        ' ################################################### Überschriften ################################################################
        ' ##################################################################################################################################
        Friend Const Headers_Color_Int = "Farbe der Überschriften (ARGB)"

        ' ##################################################################################################################################
        ' ################################################### Schnittlinien ################################################################
        ' ##################################################################################################################################
        Friend Const Color_CuttingLines_Int = "Farbe der Schnittlinien (ARGB)"

        ' ##################################################################################################################################
        ' ################################################### Bemassung ##################################################################
        ' ##################################################################################################################################

        Friend Const Measurement_TextColor_Int = "Bemassung - Textfarbe (ARGB)"
        ''' <summary>
        ''' Dimensioning has its own text and line colors, a line length and overhang in mm, and a
        ''' text size in points.
        ''' </summary>
        Friend Const Measurement_LineColor_Int = "Bemassung - Linienfarbe (ARGB)"
        Friend Const Measurement_LineLength_MM = "Bemassung - Linienlänge (mm)"
        Friend Const Measurement_LineLengthOver_MM = "Bemassung - Linienüberstand (mm)"
        Friend Const Measurement_TextSize_Points = "Bemassung - Schriftgrösse (Points)"

        ''' <summary>
        ''' Two yes/no switches choose whether single cut positions and the blank length are
        ''' dimensioned, and Measurement_Format describes the number format.
        ''' </summary>
        Friend Const Measurement_CutPositions = "Bemassung für einzelne Positionen der Zuschnitte (ja/nein)"
        Friend Const Measurement_BlancLength = "Bemassung für Rohling (ja/nein)"
        Friend Const Measurement_Format = "Bemassung Zahlenformat"

        ''' <summary>
        ''' End slashes are set by a total length in mm and an angle in degrees, which must pass
        ''' through ToBogenmass or Grad_to_Bog before Math.Sin or Math.Cos because those take
        ''' radians.
        ''' </summary>
        Friend Const Measurement_EndSchraegen_LaengeTotal_MM = "Bemassung - Länge der Schräglinien (mm)"
        Friend Const Measurement_EndSchraegen_Winkel_Grad = "Bemassung - Winkel der Schräglinien (Grad)"


        ''' <summary>
        ''' Distance of the dimension lines from the blank, in mm.
        ''' </summary>
        Friend Const Measurement_Abstand_To_Blanc_MM = "Bemassung Abstand der Linien vom Rohling (mm)"

    End Module
End Namespace
