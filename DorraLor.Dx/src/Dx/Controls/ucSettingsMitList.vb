' Lists setting objects and edits the selected one in a property grid with a save button. When the
' handle is first created at runtime, the caption is cleared and NeedItems is raised inside a list
' update, so handlers can fill the list through AddToList before the first entry is selected. Each
' selection re-initializes the grid with that entry's object, property name and save flag. The
' selection also sets a caption from the type's DescriptionAttribute and shows the default button
' only when the type carries CanSetDefaultValue.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DorraLor.Attributes
Imports DorraLor.Dx.Components
Imports DorraLor.Extensions
Imports DorraLor.WinForms.Controls

Namespace Dx.Controls
Public Class ucSettingsMitList

    Public Event NeedItems As EventHandler

    Private Sub Me_HandleCreatedFirstRuntime(Sender As Object, e As EventArgs) Handles Me.HandleCreatedFirstRuntime
        Call DoInit()
    End Sub

    ''' <summary>
    ''' Each flag only decides whether the matching grid button method is called, and OnClickShowXml
    ''' is passed on only when ShowXml is true.
    ''' </summary>
    Public Sub Init(ShowXml As Boolean, ShowExpandCloseAll As Boolean, OnClickShowXml As EventHandler)

        If ShowXml Then
            UcPropertyGridSaveClass1.AddButtonShowXml(OnClickShowXml)
        End If

        If ShowExpandCloseAll Then
            UcPropertyGridSaveClass1.AddButtonExpandCloseAll(0, WinForms.Helpers.PropertyGridButtonsExpandCloseAllHelper.ModeButtons.Zwei)
        End If
    End Sub

    Private Sub DoInit()

        Call ResetCaption()
        ListBoxControl1.BeginUpdate()
        ' Handlers are expected to call AddToList here, and BeginUpdate defers redrawing until
        ' EndUpdate.
        RaiseEvent NeedItems(Me, EventArgs.Empty)
        ListBoxControl1.SelectedIndex = 0
        ListBoxControl1.EndUpdate()

    End Sub

    Function AddToList(Caption As String, Objekt As Object, PropName As String, ShowSaveButton As Boolean) As CSettingObject

        Dim Item = New CSettingObject(Caption, Objekt, PropName, ShowSaveButton)
        ListBoxControl1.Items.Add(Item)
        Return Item
    End Function

    Private Sub ListBoxControl1_SelectedValueChanged(sender As Object, e As EventArgs) Handles ListBoxControl1.SelectedValueChanged

        ' The cast relies on every list item having been added through AddToList, and an empty
        ' selection only clears the caption.
        Dim Item = DirectCast(ListBoxControl1.SelectedItem, CSettingObject)
        If (Item Is Nothing) Then
            Call ResetCaption()
            Exit Sub
        End If

        UcPropertyGridSaveClass1.Init(Item.Objekt, Item.PropName, Item.ShowSaveButton)
        UcPropertyGridSaveClass1.SaveButton.Visible = Item.ShowSaveButton

        Dim Obj = UcPropertyGridSaveClass1.SelectedObject

        ' CanDefault stays False when the grid has no selected object, which hides the standard
        ' button.
        Dim CanDefault As Boolean = False
        If (Obj IsNot Nothing) Then
            Dim att As CanSetDefaultValue = Obj.GetType.GetFirstCustomAttribute(Of CanSetDefaultValue)(True)
            CanDefault = att IsNot Nothing

            Dim attDescr As ComponentModel.DescriptionAttribute = Obj.GetType.GetFirstCustomAttribute(Of DescriptionAttribute)(True)
            If (attDescr IsNot Nothing) Then
                Call SetCaption(attDescr.Description)
            Else
                Call ResetCaption()
            End If
        Else
            Call ResetCaption()
        End If

        UcPropertyGridSaveClass1.VisibleCanStandardButton = CanDefault

    End Sub

    Private Sub ResetCaption()
        SetCaption("")
    End Sub

    Private Sub SetCaption(Caption As String)
        lblUe.Text = Caption
        ' An empty caption also hides the layout item lciUe, so ResetCaption removes the whole
        ' label row.
        FktLayoutControl.Visiblen(Caption <> "", lciUe)
    End Sub

    Private Sub UcPropertyGridSaveClass1_Saved(Sender As ucPropertyGridSave, e As EventArgs) Handles UcPropertyGridSaveClass1.Saved

        ' The selected entry's caption names what was saved in the message.
        Dim Item = DirectCast(ListBoxControl1.SelectedItem, CSettingObject)
        mFktDirekt.MsgDxSaved(Me, Item.Caption, "")
        Sender.ShowMessageSaved = False 'Weil das Event mehrfach ausgelöst wird

    End Sub

    ''' <summary>
    ''' An immutable list entry that holds what the grid needs for one settings object.
    ''' </summary>
    Class CSettingObject

        ReadOnly Property Caption As String
        ReadOnly Property Objekt As Object
        ReadOnly Property PropName As String
        ReadOnly Property ShowSaveButton As Boolean

        Public Sub New(Caption As String, Objekt As Object, PropName As String, ShowSaveButton As Boolean)
            Me.Objekt = Objekt
            Me.PropName = PropName
            Me.Caption = Caption
            Me.ShowSaveButton = ShowSaveButton
        End Sub

        ''' <summary>
        ''' The list box shows this text, so Caption is what the user sees in the list.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Caption
        End Function

    End Class

End Class

End Namespace
