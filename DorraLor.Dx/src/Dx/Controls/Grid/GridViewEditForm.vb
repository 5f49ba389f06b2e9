' Edits the grid view's focused row on a separate, fresh instance of the row type, so the row
' itself is untouched until saving. When the handle is first created, one editor is built per
' property of the row type; on Load, writable values are copied from the focused row into the new
' instance and the editors are bound to it. Each editor change records its field name and sets
' IsChanged, which enables Save and Cancel. Saving writes back only the recorded writable
' properties, refreshes the row and can raise the view's RowUpdated. Init must run before the
' handle is created, because RowType throws while it is unset.
Imports DorraLor.Dx.Forms
Imports DorraLor.Extensions

Namespace Dx.Controls.Grid
Public Class GridViewEditForm : Inherits fBaseDx
    Private _GridView As DevExpress.XtraGrid.Views.Grid.GridView
    Private _EditableRowClone As Object
    Private _RowType As System.Type
    Private _IsChanged As Boolean = False
    ''' <summary>
    ''' Editor and column info pairs built from RowType; DoSave looks entries up by field name
    ''' through Item.
    ''' </summary>
    Public EditoInfos As FktColumnInfoLayoutControl.ColumnInfoBaseEditLst
    ''' <summary>
    ''' Field names edited since the last load or save; a SortedSet ignores duplicates, and it is
    ''' cleared whenever IsChanged is set to False.
    ''' </summary>
    Public ChangedProperties As New System.Collections.Generic.SortedSet(Of String)
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub Init(ByVal GridView As DevExpress.XtraGrid.Views.Grid.GridView, ByVal RowType As System.Type)
        _GridView = GridView
        _RowType = RowType
    End Sub

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Private ReadOnly Property GridView As DevExpress.XtraGrid.Views.Grid.GridView
        Get
            Return _GridView
        End Get
    End Property
    Public Property EditableRowClone As Object
        Get
            Return _EditableRowClone
        End Get
        Private Set(value As Object)
            _EditableRowClone = value
        End Set
    End Property
    Private ReadOnly Property FocusedRow As Object
        Get
            Return Me.GridView.GetFocusedRow()
        End Get
    End Property
    Private ReadOnly Property RowType As System.Type
        Get
            ' Guards every use of the row type, so calling InitEditors or DoSetData before Init
            ' fails here with a clear message.
            If _RowType Is Nothing Then Throw New Exception("RowType nicht festgelegt in Init.")
            Return _RowType
        End Get
    End Property
    ''' <summary>
    ''' Muss nicht permanent gelesen werden:<br/>
    ''' Setzen löst DoIsChanged aus - das macht Buttons "Save" und "Cancel" nur aktiv, wenn IsChanged=True.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property IsChanged As Boolean
        Get
            Return _IsChanged
        End Get
        Set(value As Boolean)
            _IsChanged = value
            ' Runs on every assignment, even of the same value, so setting False always clears
            ' ChangedProperties.
            Me.DoIsChanged()
        End Set
    End Property
    ''' <summary>
    ''' When False, DoSave still writes the row back but skips the reflective RowUpdated call.
    ''' </summary>
    Public Property FireGridViewRowUpdatedEvent As Boolean = True

#Region "Form"
    Private Sub GridViewEditForm_HandleCreatingFirstRuntime(sender As Object, e As EventArgs) Handles Me.HandleCreatingFirstRuntime
        Me.TrySub(Sub()
                      Me.InitEditors()
                  End Sub, True, Nothing)
    End Sub
    Private Sub GridViewEditForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.DoSetData()
        Me.SetTextMe()
    End Sub
    Private Sub InitEditors()
        Me.BtnSave.ItemShortcut = New DevExpress.XtraBars.BarShortcut(Keys.Return)
        Me.BtnCancel.ItemShortcut = New DevExpress.XtraBars.BarShortcut(Keys.Escape)
        Me.LayProv.ZusatzAll = Me.RowType.FullName
        Me.EditoInfos = FktColumnInfoLayoutControl.CreateControlsForTypeInLayoutControlGroup(Me.LacMain.Root, Me.RowType, Nothing, Nothing, Nothing)
        Me.LblInfoRowTyp.Caption = $"RowType: '{Me.RowType?.Name}', {Me.EditoInfos?.Count} Editors"
        For Each x In Me.EditoInfos
            ' Hooked before DoSetData binds the editors, so changes made by binding are also
            ' recorded; DoSetData then clears them by resetting IsChanged.
            AddHandler x.BaseEdit.EditValueChanged, AddressOf Me.EhEditValueChanged
        Next
        For Each x In Me.EditoInfos
            With x.BaseEdit
                ' An editor ends up read-only if either it or the view is read-only, and enabled
                ' only if both it and the view allow editing.
                .ReadOnly = (.ReadOnly Or Me.GridView.OptionsBehavior.ReadOnly)
                .Enabled = (.Enabled And Me.GridView.OptionsBehavior.Editable)
            End With
        Next
    End Sub

    Private Sub EhEditValueChanged(sender As Object, e As EventArgs)
        Dim x = Me.EditoInfos.FirstOrDefault(Function(m) m.BaseEdit Is sender)
        If Not Me.ChangedProperties.Contains(x.ColumnInfo.FieldName) Then Me.ChangedProperties.Add(x.ColumnInfo.FieldName)
        Me.IsChanged = True
    End Sub
    Private Sub BarManager1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarManager1.ItemClick
        Me.TrySub(Sub() Me.DoItemClick(e), True, Nothing)
    End Sub

    Private Sub GridViewEditForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If Me.IsChanged Then
            ' ModifierKeys must equal Control exactly, so Ctrl+Shift+Enter does not save; plain
            ' Enter is already the Save button's shortcut.
            If Control.ModifierKeys = Keys.Control Then
                If e.KeyCode = Keys.Return Then
                    'Ctrl+Enter
                    Me.DoSave()
                End If
            End If
        End If
    End Sub
#End Region

    Private Sub DoSetData()
        ' Needs a parameterless constructor; properties without a setter keep whatever the new
        ' instance holds.
        Me.EditableRowClone = Activator.CreateInstance(Me.RowType)
        Dim Werte = Me.FocusedRow
        For Each Eo In Me.EditoInfos
            Dim pi = Eo.ColumnInfo.PropertyInfo
            If pi.CanWrite Then
                Dim Wert = pi.GetValue(Werte)
                pi.SetValue(Me.EditableRowClone, Wert)
            End If
        Next
        For Each Eo In Me.EditoInfos
            FktBaseEdits.BindBaseEditToObject(Eo.BaseEdit, Me.EditableRowClone)
        Next
        ' Discards any changes recorded while the editors were being bound.
        Me.IsChanged = False
        Me.DoIsChanged()
    End Sub

    Private Sub DoItemClick(ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Select Case True
            Case e.Item Is Me.BtnSave
                'Daten übertragen
                Me.DoSave()
                ' Closes even when DoSave returned early because nothing was recorded.
                Me.Close()
            Case e.Item Is Me.BtnCancel
                'Daten NICHT übertragen
                'nur schließen
                Me.Close()
            Case e.Item Is Me.BtnShowAllData
                DorraLor.WinForms.Forms.fShowProps.Show_Props(Me.EditableRowClone, Me, "", False)
        End Select
    End Sub
    ''' <summary>
    ''' Caption of the dialog: the view's caption (or the row type's name) with "bearbeiten".
    ''' </summary>
    Private Sub SetTextMe()
        ' An empty ViewCaption falls back to the type name, e.g. a row type Kunde gives the
        ' caption "Kunde bearbeiten".
        Dim Was = If(Me.GridView.ViewCaption <> "", Me.GridView.ViewCaption, Me.RowType.Name)
        Me.Text = $"{Was} bearbeiten"
    End Sub
    Private Sub DoIsChanged()
        FktBars.Enablen(Me.IsChanged, Me.BtnCancel, Me.BtnSave)
        If Me.IsChanged = False Then Me.ChangedProperties.Clear()
    End Sub
    Private Sub DoSave()
        ' Makes editors commit pending input to the clone, which can still add entries to
        ' ChangedProperties before they are counted.
        Me.ValidateChildren()
        If Me.ChangedProperties.Count = 0 Then Return
        Dim Werte = Me.FocusedRow
        Dim EditableRow As System.ComponentModel.IEditableObject = TryCast(Werte, System.ComponentModel.IEditableObject)
        ' Wrapping the writes in BeginEdit and EndEdit lets the row treat all copied properties as
        ' one edit.
        If EditableRow IsNot Nothing Then EditableRow.BeginEdit()
        For Each p In Me.ChangedProperties
            Dim Eo = Me.EditoInfos.Item(p)
            Dim pi = Eo.ColumnInfo.PropertyInfo
            If pi.CanWrite Then
                Dim Wert = Eo.ColumnInfo.PropertyInfo.GetValue(Me.EditableRowClone)
                Eo.ColumnInfo.PropertyInfo.SetValue(Werte, Wert)
            End If
        Next
        If EditableRow IsNot Nothing Then EditableRow.EndEdit()
        ' Refreshes the grid's display of the focused row.
        Me.GridView.RefreshRow(Me.GridView.FocusedRowHandle)
        Me.RaiseRowUpdated()
        ' Resets the buttons and clears ChangedProperties for the next round of edits.
        Me.IsChanged = False
    End Sub
    Private Sub RaiseRowUpdated()
        If Not Me.FireGridViewRowUpdatedEvent Then Return
        'Damit die Eltern merken, dass der Wert geändert wurde.
        Dim mi = GetType(DevExpress.XtraGrid.Views.Grid.GridView).GetMethod("RaiseRowUpdated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim e = New DevExpress.XtraGrid.Views.Base.RowObjectEventArgs(Me.GridView.FocusedRowHandle, Me.FocusedRow)
        mi.Invoke(Me.GridView, {e})
    End Sub

End Class
End Namespace
