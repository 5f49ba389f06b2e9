' Edits a width and height pair in two spin editors that are bound to the SizeDbl holder inside
' Arg. A caller fills Arg (Size or SizeF, FormatString, IsFloatValue) before showing the form. On
' first load the editors are bound to Arg.SizeDbl, and on first visibility their numeric formats
' are applied. OK validates the child controls, sets Uebernommen and closes, so the caller checks
' Uebernommen and then reads Arg.Size or Arg.SizeF.
Imports DorraLor.Extensions

Namespace Dx.Forms
Public Class EditSizeForm
    Inherits DorraLor.Dx.Forms.fBaseDx

    'Arg:Arguments
    ''' <summary>
    ''' Argumente des Dialogs mit allen Eigenschaften
    ''' </summary>
    ''' <remarks></remarks>
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    <ComponentModel.Browsable(False)>
    Public Property Arg As Arguments = New Arguments

    'Uebernommen:Boolean
    ''' <summary>
    ''' Gibt an, ob die Werte übernommen wurden
    ''' </summary>
    ''' <remarks></remarks>
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    <ComponentModel.Browsable(False)>
    Public Property Uebernommen As Boolean = False

#Region "Beim ersten Show oder Laden des Controls "

    ''' <summary>
    ''' Beim Erstellen des Handles aufgerufen
    ''' </summary>
    ''' <param name="Sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Me_HandleCreatingFirstRuntime(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreatingFirstRuntime
        InitEditors()
    End Sub

    ''' <summary>
    ''' Beim Ersten Laden aufgerufen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub EditSizeForm_LoadFirstRuntime(sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        InitLoad()
    End Sub

    ''' <summary>
    ''' Beim ersten Anzeigen des Controls aufgerufen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub EditSizeForm_FirstVisible(sender As Object, e As EventArgs) Handles Me.FirstVisible
        ' Runs after the editors are bound in InitLoad, so the format settings apply to values
        ' that are already loaded.
        DoFormat({SpinWidth, SpinHeight})
    End Sub

#Region "Beim ersten Anzeigen "
    Private Sub InitEditors()

    End Sub

    Private Sub InitLoad()
        ' Binding captures the SizeDbl instance that Arg holds at load time. If Arg or Arg.SizeDbl
        ' is replaced later, the editors keep writing to the old object.
        FktBaseEdits.BindBaseEditToDataSource(SpinHeight, (Arg.SizeDbl), "Height")
        FktBaseEdits.BindBaseEditToDataSource(SpinWidth, (Arg.SizeDbl), "Width")
    End Sub


#End Region

#End Region

#Region "Button-Handling"
    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Me.TrySub1(AddressOf DoButtonClick, sender, True, Nothing)
    End Sub
#End Region


#Region "Formatting"
    Private Sub DoFormat(ByVal SpEdLst As IEnumerable(Of DevExpress.XtraEditors.SpinEdit))
        For Each SpEd In SpEdLst
            SpEd.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            SpEd.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
            ' An empty FormatString leaves the editors' existing format strings unchanged. The
            ' default "n0" shows no decimals.
            If Arg.FormatString <> "" Then
                SpEd.Properties.EditFormat.FormatString = Arg.FormatString
                SpEd.Properties.DisplayFormat.FormatString = Arg.FormatString
            End If
            ' With IsFloatValue False the spin editors accept whole numbers only.
            SpEd.Properties.IsFloatValue = (Arg.IsFloatValue)
        Next SpEd
    End Sub
#End Region


#Region "Funktional"
    Private Sub DoButtonClick(ByVal Btn As Object)
        ' Validates pending editor input before Uebernommen is set and the form closes.
        Me.ValidateChildren()
        Dim bTrue As Boolean = True
        ' Only BtnOk accepts the values. Any other sender leaves the form open and Uebernommen
        ' unchanged.
        If (bTrue = (Btn Is BtnOk)) Then
            Me.Uebernommen = True
            Me.Close()
        End If

    End Sub
#End Region

#Region "Arguments"


    ''' <summary>
    ''' _ArgObj:Arguments
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Arguments
        Public Property Size As Drawing.Size
            Get
                ' CInt rounds half to even, so a width of 2.5 gives 2 and 3.5 gives 4.
                Return New Drawing.Size(CInt(Me.SizeDbl.Width), CInt(Me.SizeDbl.Height))
            End Get
            Set(ByVal value As Drawing.Size)
                ' Integer input is stored as Double in the same holder the editors are bound to.
                SizeDbl.Init(value.Width, value.Height)
            End Set
        End Property

        Public Property SizeF As Drawing.SizeF
            Get
                Return New Drawing.SizeF(CSng(Me.SizeDbl.Width), CSng(Me.SizeDbl.Height))
            End Get
            Set(ByVal value As Drawing.SizeF)
                SizeDbl.Init(value.Width, value.Height)
            End Set
        End Property


        Public Property FormatString As String = "n0"
        Private _IsFloatValue As Boolean = False
        Public Property IsFloatValue As Boolean
            Get
                Return _IsFloatValue
            End Get
            Set(ByVal value As Boolean)
                _IsFloatValue = value
                ' Turning IsFloatValue off resets FormatString to "n0", so set IsFloatValue before
                ' FormatString. Turning it on leaves FormatString as it is.
                If Not (_IsFloatValue) Then FormatString = "n0"
            End Set
        End Property

        ''' <summary>
        ''' Single store behind Size and SizeF, so both views always reflect the same values.
        ''' </summary>
        Friend Property SizeDbl As SizeDbl = New SizeDbl

    End Class

    ''' <summary>
    ''' Keeps Double values so that fractional sizes survive the round trip through the spin
    ''' editors.
    ''' </summary>
    Friend Class SizeDbl
        Property Width As Double
        Property Height As Double
        Friend Sub Init(ByVal Width As Double, ByVal Height As Double)
            Me.Width = Width
            Me.Height = Height
        End Sub

    End Class
#End Region


End Class
End Namespace
