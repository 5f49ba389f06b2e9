' Holds the grid column settings for a single property: width, visibility and order, fixing,
' alignment, filtering, sorting through a nested SortOrderAttribute, and filling one value into
' every row. Read-only members turn the raw settings into usable values. UseBestFit inverts
' FixedWidth, and VisiblePositionReal moves negative positions to the end. The shared
' GetWidthRealForType replaces a negative width with a default for the column's type, taken from
' GlobalSettings.
Imports DorraLor.En
Imports DorraLor.En.Dx
Imports DorraLor.Extensions

Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Property, Inherited:=True, AllowMultiple:=False)> _
Public Class GridColumnInfoAttribute
    Inherits Attribute

    Public Sub New()
    End Sub

    Public Sub New(FixedWidth As Boolean, Width As Integer)
        Me.FixedWidth = FixedWidth
        Me.Width = Width
    End Sub


    ''' <summary>
    ''' Defaults to True, so UseBestFit stays False unless a caller sets FixedWidth to False.
    ''' </summary>
    Public Property FixedWidth As Boolean = True
    Public Property Width As Integer = -1
    ''' <summary> When set, column is fixed and is not scrolling horizontaly </summary>
    Public Property FixedStyle As FixedStyle = FixedStyle.None
    Public Property Create As Boolean = True
    ''' <summary> false= Column is not visible </summary>
    Public Property Visible As Boolean = True
    Public Property VisiblePosition As Integer = 1000
    Public Property ViewBandName As String = ""
    ''' <summary>
    ''' Each attribute instance gets its own SortOrderAttribute, created together with the instance.
    ''' </summary>
    Public Property GridColumnSortInfo As New SortOrderAttribute()

    Public Property IsUnboundColumn As Boolean = False

    Public Property FilterString As String = ""
    Public Property HorzAlignment As HorzAlignment = HorzAlignment.Default


    ''' <summary> Sets the value to all rows of this column (fills the column) </summary>
    Public Property CanSetCellValueToAllRows As Boolean = False

    ''' <summary> negativ FixedWidth->False </summary>
    Public ReadOnly Property UseBestFit As Boolean
        Get
            Return Not FixedWidth
        End Get
    End Property


    Public Overrides Function ToString() As String
        Return $"Visible={Visible.GetText("x", "-")}, Width={Width},CanSetCellValueToAllRows={CanSetCellValueToAllRows.GetText("x", "-")}"
    End Function

    Public ReadOnly Property VisiblePositionReal As Integer
        Get
            ' A negative position maps to Integer.MaxValue so that it compares after every
            ' non-negative position; for example, -1 becomes 2147483647 while 0 stays 0.
            If VisiblePosition < 0 Then
                Return Integer.MaxValue
            End If
            Return VisiblePosition
        End Get
    End Property

    Public Shared Function GetWidthRealForType(ByVal Width As Integer, Type As Type) As Integer
        ' Only a negative width takes a type default; 0 and above are returned unchanged. The
        ' cases are tried in order and the first matching type check wins, while a type that
        ' matches none of them gets 60.
        If Width < 0 Then
            Select Case True
                Case Type.IsString
                    Return GlobalSettings.SettingsColumnInfos.DefaultColumnWidthString
                Case Type.IsNumeric_Int
                    Return GlobalSettings.SettingsColumnInfos.DefaultColumnWidthInt
                Case Type.IsNumeric_Float
                    Return GlobalSettings.SettingsColumnInfos.DefaultColumnWidthDbl
                Case Type.IsBoolean
                    Return GlobalSettings.SettingsColumnInfos.DefaultColumnWidthBool
                Case Type.IsDate
                    Return GlobalSettings.SettingsColumnInfos.DefaultColumnWidthDate
                Case Else
                    Return 60
            End Select
        Else
            Return Width
        End If
    End Function


End Class
End Namespace
