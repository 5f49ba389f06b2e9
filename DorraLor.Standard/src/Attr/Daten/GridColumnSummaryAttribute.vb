Imports DorraLor.En.Dx

Namespace Attr.Daten
''' <summary> Summary of the collum in grid </summary>
<AttributeUsage(AttributeTargets.Property, Inherited:=True, AllowMultiple:=False)> _
Public Class GridColumnSummaryAttribute
    Inherits Attribute

    Sub New()
    End Sub

    ''' <summary>
    ''' Takes the summary type first and the format second, the reverse of the assignment order
    ''' below.
    ''' </summary>
    Sub New(ByVal SummaryType As En.Dx.SummaryItemType, ByVal DisplayFormat As String)
        Me.DisplayFormat = DisplayFormat
        Me.SummaryType = SummaryType
    End Sub

    ''' <summary> Type of summary </summary>
    Public Property SummaryType As En.Dx.SummaryItemType = SummaryItemType.None

    ''' <summary> Sum: {0:#,#0} </summary>
    Public Property DisplayFormat As String = ""
    ''' <summary>
    ''' The parameterless form keeps SummaryType None, an empty format and ShowFooter True.
    ''' </summary>
    Public Property ShowFooter As Boolean = True

End Class
End Namespace
