' Adds user-defined buttons to the caption bar of fBaseDx forms by plugging custom DevExpress skin
' classes into the form painter. CustomFormPainter supplies a CustomFormCaptionButtons collection.
' After creating the standard buttons, that collection raises the form's CreateCustomButtons event
' and wraps each CustomButton returned in a CustomFormCaptionButton. The painter draws each
' wrapped button's image over what the skin painted, and on a handled mouse down over one it
' raises the form's CustomButtonClick with that CustomButton. CToolButtonInDXForm is a helper:
' Init subscribes a click handler, and the helper then answers each CreateCustomButtons with one
' left-side button built from the stored image and tags.
Imports DevExpress.Utils.Svg
Imports DevExpress.XtraBars.FluentDesignSystem
Imports DevExpress.XtraEditors
Imports DorraLor.Extensions

Namespace Dx.Forms.Helpers
Public Class CToolButtonInDXForm
#Region "Properties"

    ''' <summary>
    ''' WithEvents ties Form1_CreateCustomButtons to whichever form Init assigns, so no button is
    ''' contributed before Init runs.
    ''' </summary>
    Private WithEvents Form As fBaseDx

    Private Image As Image
    Private Tag As String
    Private TagOB As Object

#End Region


    ''' <summary>
    ''' The click handler is attached with AddHandler and never detached, so calling Init twice on
    ''' the same form subscribes it twice and fires it twice per click.
    ''' </summary>
    Public Sub Init(Form As fBaseDx, Image As Image, Tag As String, TagOB As Object, CustomButtonClick As fBaseDx.CustomButtonClickEventHandler)

        Me.Form = Form
        Me.Image = Image
        Me.Tag = Tag
        Me.TagOB = TagOB

        AddHandler Me.Form.CustomButtonClick, CustomButtonClick
    End Sub


    ''' <summary>
    ''' Always contributes exactly one button, placed on the left, from the values stored by Init.
    ''' </summary>
    Private Sub Form1_CreateCustomButtons(Sender As fBaseDx, e As eCreateCustomButtons) Handles Form.CreateCustomButtons
        e.CustomButtons.Add(New CustomButton(Image, True, Tag, TagOB))

    End Sub
End Class


Public Class eCreateCustomButtons

    ''' <summary>
    ''' Created per instance so handlers can call Add directly; CustomFormCaptionButtons reads the
    ''' list back once the event returns.
    ''' </summary>
    Public Property CustomButtons As New CustomButtons

End Class


Public Class eCustomButtonClick

    Public Property CustomButton As CustomButton

    Friend Sub New(CustomButton As CustomButton)
        Me.CustomButton = CustomButton
    End Sub
End Class

<Serializable> <ComponentModel.TypeConverter(GetType(DorraLor.TypeConverter.UniversalCollectionTypeConverter))>
Public Class CustomButtons
    Inherits List(Of CustomButton)

    Public Sub New()

    End Sub
End Class

<Serializable> <ComponentModel.TypeConverter(GetType(ComponentModel.ExpandableObjectConverter))>
Public Class CustomButton
    Public Property Image As Image
    Public Property IsLeft As Boolean
    Public Property Tag As String
    Public Property TagObject As Object

    Public Sub New()

    End Sub

    Public Sub New(Image As Image, IsLeft As Boolean, Tag As String, TagObject As Object)
        Me.Image = Image
        Me.IsLeft = IsLeft
        Me.Tag = Tag
        Me.TagObject = TagObject

    End Sub
End Class

Public Class CustomFormCaptionButtons
    Inherits DevExpress.Skins.XtraForm.FormCaptionButtonCollection

    Public Sub New(ByVal owner As DevExpress.Skins.XtraForm.FormPainter)
        MyBase.New(owner)
    End Sub

    Public Overrides Sub CreateButtons(ByVal visibleButtons As DevExpress.Skins.XtraForm.FormCaptionButtonKind)
        MyBase.CreateButtons(visibleButtons)

        ' Only a CustomFormPainter owner gets custom buttons, and any other owner keeps the
        ' standard set; the DirectCast below throws InvalidCastException if the form is not an
        ' fBaseDx.
        Dim painter = TryCast(MyBase.Owner, CustomFormPainter)
        If (painter Is Nothing) Then Return
        Dim fb = DirectCast(painter.XtraFormOwner, fBaseDx)
        Dim args As New eCreateCustomButtons
        fb.OnCreateCustomButtons(args)
        For Each CustomButton In args.CustomButtons
            Dim captionButton As New CustomFormCaptionButton(DevExpress.Skins.XtraForm.FormCaptionButtonKind.Custom)
            captionButton.CustomButton = CustomButton
            ' Inserting at 0 reverses the order of left buttons: left buttons A then B end up as
            ' B, A ahead of the standard buttons, while right buttons keep their order after them.
            If CustomButton.IsLeft Then
                MyBase.Insert(0, captionButton)
            Else
                MyBase.Add(captionButton)
            End If
        Next

    End Sub
End Class

Public Class CustomFormCaptionButton
    Inherits DevExpress.Skins.XtraForm.FormCaptionButton

    Sub New(ByVal kind As DevExpress.Skins.XtraForm.FormCaptionButtonKind)
        MyBase.New(kind)
        CustomButton = Nothing
    End Sub

    Public Property CustomButton As CustomButton
End Class

Public Class CustomFormPainter
    Inherits DevExpress.Skins.XtraForm.FormPainter

    Sub New(owner As Control, provider As DevExpress.Skins.ISkinProvider)
        MyBase.New(owner, provider)
    End Sub

    Protected Overrides Function CreateFormCaptionButtonCollection() As DevExpress.Skins.XtraForm.FormCaptionButtonCollection
        Return New CustomFormCaptionButtons(Me)
    End Function


    Protected Overrides Function CalcButtonsBounds(ByVal captionClient As Rectangle) As Rectangle
        Return MyBase.CalcButtonsBounds(captionClient)
    End Function

    Public Overrides Function OnMouseDown(ByVal e As MouseEventArgs) As Boolean
        ' The custom click is raised only when the base reports the press as handled; the pressed
        ' button is found again from the mouse position.
        Dim handled = MyBase.OnMouseDown(e)
        If handled Then
            Dim Button = CType(MyBase.Buttons.GetButton(e, Me), DevExpress.Skins.XtraForm.FormCaptionButton)
            Dim captionButton = TryCast(Button, CustomFormCaptionButton)
            If (captionButton IsNot Nothing) Then
                Dim fb = CType(XtraFormOwner, fBaseDx)
                fb.OnCustomButtonClick(New eCustomButtonClick(captionButton.CustomButton))
            End If
        End If
        Return handled
    End Function

    Public Overrides Sub DrawButtons(cache As DevExpress.Utils.Drawing.GraphicsCache, useClip As Boolean)
        MyBase.DrawButtons(cache, useClip)
        For Each Button In MyBase.Buttons
            Dim captionButton = TryCast(Button, CustomFormCaptionButton)
            If (captionButton IsNot Nothing) Then

                ' Example with the bounds centred at (50, 20): with no image, a gray 12x12 square
                ' is filled at (44, 14); a 16x16 image is drawn into (42, 12, 16, 16). For odd
                ' sizes CInt rounds half to even, so 50 - 7.5 gives 42.
                Dim Image = captionButton.CustomButton.Image
                Dim add = 0
                If Image Is Nothing Then
                    Dim CenterImage = captionButton.Bounds.GetPosition(DorraLor.En.ContentAlignment.MiddleCenter)
                    Dim ImageWH = 6
                    Dim ImageRec = New Rectangle(CenterImage.X - ImageWH, CenterImage.Y - ImageWH + add, 2 * ImageWH, 2 * ImageWH)
                    Using Brush = New SolidBrush(Color.Gray)
                        cache.Graphics.FillRectangle(Brush, ImageRec)
                    End Using
                Else
                    Dim CenterImage = captionButton.Bounds.GetPosition(DorraLor.En.ContentAlignment.MiddleCenter)
                    Dim ImageW = Image.Width
                    Dim ImageH = Image.Height
                    Dim ImageRec = New Rectangle(CInt(CenterImage.X - ImageW / 2), CInt(CenterImage.Y - ImageH / 2 + add), ImageW, ImageH)
                    cache.Graphics.DrawImage(Image, ImageRec)
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives CustomFormCaptionButtons and OnMouseDown the owning form through the painter, which
    ''' they then cast to fBaseDx.
    ''' </summary>
    Public Shadows ReadOnly Property XtraFormOwner As DevExpress.XtraEditors.XtraForm
        Get
            Return MyBase.XtraFormOwner
        End Get
    End Property

End Class
End Namespace
