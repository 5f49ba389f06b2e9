' Holds the colour formats used for grid cells and rows, editable as expandable nodes in a
' property grid. GridViewFormats exposes an error-cell format and an inactive-line format, each
' created with built-in colours on first read when unset. CellFormat pairs a back and fore colour
' with flags saying whether each is applied, and copies the enabled ones onto a DevExpress
' AppearanceObject.
Imports System.ComponentModel
Imports DorraLor.Extensions
Imports DorraLor.Helpers

Namespace Helpers
<Serializable, TypeConverter(GetType(ExpandableObjectConverter))>
Public Class GridViewFormats
    Inherits PropertyChangedBase

    Private _CellFormat As CellFormat
    <Description("Format fehlerhafter Einträge")>
    Public Property ErrorCell As CellFormat
        Get
            ' Lazy creation means a Nothing value, whether never set or explicitly assigned, is
            ' replaced by the built-in format on the next read.
            If _CellFormat Is Nothing Then
                _CellFormat = New CellFormat(Color.FromArgb(-8225), True, Color.Red, True)
            End If
            Return _CellFormat
        End Get
        Set(value As CellFormat)
            SetValue(_CellFormat, value)
        End Set
    End Property

    Private _NotUsedLine As CellFormat
    <Description("Format für inaktive Zeilen")>
    Public Property NotUsedLine As CellFormat
        Get
            If _NotUsedLine Is Nothing Then
                _NotUsedLine = New CellFormat(Color.FromArgb(-131587), True, Color.FromArgb(-6118750), True)
            End If
            Return _NotUsedLine
        End Get
        Set(value As CellFormat)
            SetValue(_NotUsedLine, value)
        End Set
    End Property

    ''' <summary>
    ''' Returns empty text so the collapsed node in a property grid shows no value text beside it.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ""
    End Function

End Class

<Serializable, TypeConverter(GetType(ExpandableObjectConverter))>
Public Class CellFormat
    Inherits PropertyChangedBase

    ''' <summary>
    ''' Leaves both colours Color.Empty and both Use flags True.
    ''' </summary>
    Sub New()

    End Sub

    Sub New(BackColor As Color, BackColorUse As Boolean, ForeColor As Color, ForeColorUse As Boolean)
        Me.BackColor = BackColor
        Me.BackColorUse = BackColorUse
        Me.ForeColor = ForeColor
        Me.ForeColorUse = ForeColorUse
    End Sub

    Private _BackColor As Color = Color.Empty

    <Description("die Hintergrundfarbe")>
    Public Property BackColor As Color
        Get
            Return _BackColor
        End Get
        Set(value As Color)
            SetValue(_BackColor, value)
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue(True) matches this initializer, so a property grid treats True as the unchanged
    ''' value.
    ''' </summary>
    Private _BackColorUse As Boolean = True

    ''' <summary> die Hintergrundfarbe nutzen </summary>
    <DefaultValue(True), Description("die Hintergrundfarbe nutzen")>
    Public Property BackColorUse As Boolean
        Get
            Return _BackColorUse
        End Get
        Set(value As Boolean)
            SetValue(_BackColorUse, value)
        End Set
    End Property

    Private _ForeColor As Color = Color.Empty

    <Description("die Schriftfarbe")>
    Public Property ForeColor As Color
        Get
            Return _ForeColor
        End Get
        Set(value As Color)
            SetValue(_ForeColor, value)
        End Set
    End Property

    Private _ForeColorUse As Boolean = True

    ''' <summary> die Schriftfarbe nutzen </summary>
    <DefaultValue(True), Description("die Schriftfarbe nutzen")>
    Public Property ForeColorUse As Boolean
        Get
            Return _ForeColorUse
        End Get
        Set(value As Boolean)
            SetValue(_ForeColorUse, value)
        End Set
    End Property

    ''' <summary>
    ''' Colours whose Use flag is False leave the appearance's existing colour untouched; a
    ''' default-constructed CellFormat has both flags True and so writes Color.Empty to both
    ''' colours.
    ''' </summary>
    Public Sub AssignToAppearanceObject(AppOb As DevExpress.Utils.AppearanceObject)
        If Me.BackColorUse Then
            AppOb.BackColor = Me.BackColor
        End If
        If Me.ForeColorUse Then
            AppOb.ForeColor = Me.ForeColor
        End If
    End Sub

    Public Overrides Function ToString() As String
        Dim RetVal As String = ""
        If Me.BackColorUse Then
            RetVal.ThRef("BackColor", ", ")
        End If
        If Me.ForeColorUse Then
            RetVal.ThRef("ForeColor", ", ")
        End If
        Return RetVal
    End Function

End Class

End Namespace
