' Holds a font as family name, unit, size and style so it can be serialized and shown in a
' property grid, where it expands into these values and opens SerializableFontEditor for the font
' dialog. Fonts enter through the constructor or FromFont and leave through ToFont, and Equals and
' GetHashCode compare all four values.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Design
Imports DorraLor.TypeEditors

Namespace Helpers
''' NUR: Lese-Zugriffe erlaubt, nichts ändern!
<System.ComponentModel.TypeConverter(GetType(ExpandableObjectConverter))>
<Editor(GetType(SerializableFontEditor), GetType(UITypeEditor))>
<System.Serializable> _
Public Class SerializableFont
    <System.ComponentModel.TypeConverter(GetType(DorraLor.TypeConverter.FontNameConverter))> Public Property FontFamily As String

    Public Property GraphicsUnit As GraphicsUnit
    Public Property Size As Single

    Public Property Style As FontStyle

    Private Sub New()
        'es muss ein Standard-Konstruktor existieren!
    End Sub

    Public Sub New(ByVal f As Font)

        ' Nothing falls back to SystemFonts.DefaultFont, which is how DefaultFont gets its result.
        If f Is Nothing Then
            f = System.Drawing.SystemFonts.DefaultFont
        End If

        FontFamily = f.FontFamily.Name

        GraphicsUnit = f.Unit

        Size = f.Size
        Style = f.Style

    End Sub

    Public Shared Function DefaultFont() As SerializableFont
        Return FromFont(Nothing)
    End Function

    Public Shared Function FromFont(ByVal f As Font) As SerializableFont
        Return New SerializableFont(f)
    End Function


    ''' <summary>
    ''' Each call builds a new Font, which the caller then owns and must dispose.
    ''' </summary>
    Public Function ToFont() As Font
        Return New Font(Me.FontFamily, Me.Size, Me.Style, Me.GraphicsUnit)
    End Function

    Public Overrides Function ToString() As String

        Return $"{FontFamily}, {Size} {GraphicsUnit.ToString}"
    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim ret As Boolean = False

        Dim sf As SerializableFont = TryCast(obj, SerializableFont)

        If sf IsNot Nothing Then
            If FontFamily = sf.FontFamily Then
                If GraphicsUnit = sf.GraphicsUnit Then
                    If Size = sf.Size Then
                        If Style = sf.Style Then
                            ret = True
                        End If
                    End If
                End If
            End If
        End If

        Return ret
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' FontFamily is left out, as Equals compares it with the VB string operator.
        Dim h As Integer = If(Size = 0, 0, Size.GetHashCode())
        Return h Xor (CInt(Style) << 8) Xor (CInt(GraphicsUnit) << 16)
    End Function

End Class
End Namespace
