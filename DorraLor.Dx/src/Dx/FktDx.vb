' Shared helpers that turn plain values and column metadata into DevExpress settings: booleans
' become DefaultBoolean, CLR types and column format info become FormatType, and a horizontal
' alignment is written into an AppearanceObject. It also builds image collections from the active
' skin or from the navigator resource. GetFormatTypFromColumnInfo falls back to
' Hole_FormatType_fuer_TypSystem when the column names no explicit format, and
' AssignColumnInfoToFormatInfo uses it to fill a FormatInfo.
Imports DevExpress.Utils
Namespace Dx
Public Class FktDx
    Public Shared Function Hole_Images(Name As String) As ImageCollection
        ' Returns Nothing unless the Skin style is active, or when the skin element has no
        ' image.
        If DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveStyle = DevExpress.LookAndFeel.ActiveLookAndFeelStyle.Skin Then
            Dim skin As DevExpress.Skins.SkinElement
            skin = DevExpress.Skins.EditorsSkins.GetSkin(DevExpress.LookAndFeel.UserLookAndFeel.Default.ActiveLookAndFeel)(Name)
            If skin.Image IsNot Nothing Then
                Return skin.Image.GetImages()
            End If
        End If
        Return Nothing
    End Function

    Public Shared Function Hole_DX_Bool(Value As Boolean) As DevExpress.Utils.DefaultBoolean
        If Value = True Then
            Return DevExpress.Utils.DefaultBoolean.True
        Else
            Return DevExpress.Utils.DefaultBoolean.False
        End If
    End Function
    Public Shared Function Hole_FormatType_fuer_TypSystem(TypSystem As Type) As DevExpress.Utils.FormatType
        ' Select Case True takes the first check that holds, so a type counted as numeric is never
        ' tested as a date. Anything else, for example String, gets None.
        Select Case True
            Case Extensions.ExtensionsType.IsNumeric(TypSystem)
                Return FormatType.Numeric
            Case Extensions.ExtensionsType.IsDate(TypSystem)
                Return FormatType.DateTime
            Case Else
                Return FormatType.None
        End Select

    End Function

    ''' <summary>
    ''' Pairs editors and values by index, so BEs(I) gets Values(I). Values must have at least as
    ''' many elements as BEs, and any surplus values are not used.
    ''' </summary>
    Friend Sub SetValueBaseEdits(
            BEs As DevExpress.XtraEditors.BaseEdit(),
            Values As Object())
        For I = 0 To BEs.Length - 1
            BEs(I).EditValue = Values(I)
        Next
    End Sub
    Public Shared Sub SetHorzAlignmentToAppearance(HorzAlignment As HorzAlignment, Appearance As DevExpress.Utils.AppearanceObject)
        ' Default leaves the appearance untouched. Any other value is stored, and UseTextOptions
        ' is switched on so that the stored alignment is applied.
        If HorzAlignment <> DevExpress.Utils.HorzAlignment.Default Then
            Appearance.TextOptions.HAlignment = HorzAlignment
            Appearance.Options.UseTextOptions = True
        End If
    End Sub

    Public Shared Sub AssignColumnInfoToFormatInfo(ColInfo As DorraLor.Helpers.ColumnInfo, FormatInfo As DevExpress.Utils.FormatInfo)
        FormatInfo.FormatType = GetFormatTypFromColumnInfo(ColInfo)
        FormatInfo.FormatString = ColInfo.Format.DisplayFormat
    End Sub
    Public Shared Function GetFormatTypFromColumnInfo(ColInfo As DorraLor.Helpers.ColumnInfo) As DevExpress.Utils.FormatType
        Dim T = ColInfo.Format.FormatType
        Select Case T
            Case En.Dx.FormatType.None
                Return Hole_FormatType_fuer_TypSystem(ColInfo.DataType)

            Case Else
                ' The enum is converted by its numeric value, so each member reaching this branch
                ' must share its number with the intended DevExpress FormatType member.
                Return CType(T, DevExpress.Utils.FormatType)
        End Select
    End Function
 
    Public Shared Function Hole_Images_DataNavigator() As ImageCollection
        Dim Resource As String
        Resource = "DevExpress.XtraEditors.Images.Navigator.png"
        ' The embedded resource image is cut into 11 by 11 pixel images, one per collection entry.
        Return DevExpress.Utils.Controls.ImageHelper.CreateImageCollectionFromResources(Resource, GetType(DevExpress.XtraEditors.NavigatorButtonsBase).Assembly, New Size(11, 11))
    End Function
End Class
End Namespace
