''' <summary>
''' Holds shared constants: NotSetInt (-1) as the marker for an unset integer, two color values, and
''' the nested Texts class with German UI strings. Texts groups most entries as triples of label,
''' column header and tooltip for one field each (dimension type, cut width, remark, gain, waste),
''' plus two descriptions for free user text and number fields; RemarkHeader is empty.
''' </summary>
Friend Class Co

    Public Const NotSetInt As Integer = -1

    Public Const ColorTrans As Integer = &HFFFFFF 'weiss transparent 

    Public Const ColorHole As Integer = &HFFFFD5FF 'Hell-Rose

    Friend Class Texts
        Public Const UserText As String = "ein Text zur beliebigen Verwendung"
        Public Const UserZahl As String = "eine Zahl zur beliebigen Verwendung"

        Public Const Dimension As String = "Optimierungstyp"
        Public Const DimensionHeader As String = "Typ"
        Public Const DimensionToolTip As String = "Platten- oder Stangeoptimierung"

        Public Const CutWidth As String = "Schnittbreite"
        Public Const CutWidthHeader As String = "Schnitt##breite"
        Public Const CutWidthToolTip As String = "die Schnittbreite des Sägeblattes"

        Public Const Remark As String = "Bemerkung"
        Public Const RemarkHeader As String = ""
        Public Const RemarkToolTip As String = "sonstige Infos"

        Public Const Gain As String = "Ausbeute"
        Public Const GainHeader As String = "Aus##beute"
        Public Const GainToolTip As String = "Ausbeute in Prozent"

        Public Const Verschnitt As String = "Abfall"
        Public Const VerschnittHeader As String = "Abfall"
        Public Const VerschnittToolTip As String = "Abfall (Verschnitt) in Prozent"

    End Class

End Class
