Imports DorraLor.Dx
Imports DorraLor.Dx.Controls
Imports DorraLor.Dx.Forms
Imports DorraLor.Generics
Imports DorraLor.Helpers
Imports DorraLor.Interfaces
Imports DorraLor.Extensions
Imports DorraLor.WinForms.Forms
Imports DevExpress.XtraEditors


Namespace Dx.Controls
Public Class ucEditorBase

#Region "Declarations"
    ''' <summary>
    ''' Carries the editor-creation settings to CreatingBaseEdits handlers; both name lists default
    ''' to empty arrays, so when no handler changes them, empty sequences reach the control creation
    ''' in InitEditors.
    ''' </summary>
    Public Class CreatingBaseEditsEventArgs
        Inherits EventArgs

        Property ColumnamesJa As IEnumerable(Of String) = {}

        Property ColumnamesNein As IEnumerable(Of String) = {}

        Public ReadOnly Property TypeColumnInfos As TypeColumnInfos

        ''' <summary>
        ''' The column infos are fixed at construction, so handlers can inspect them but cannot
        ''' replace them.
        ''' </summary>
        Public Sub New(TypeColumnInfos As TypeColumnInfos)
            _TypeColumnInfos = TypeColumnInfos
        End Sub
    End Class

    Public Event CreatingBaseEdits As EventHandler(Of CreatingBaseEditsEventArgs)

    Private _ControlsToBind As IEnumerable(Of BaseEdit)

    ''' <summary>
    ''' Stays Nothing until InitEditors runs, which is why DoBind checks for Nothing before touching
    ''' it.
    ''' </summary>
    Public Property ControlsToBind As IEnumerable(Of BaseEdit)
        Get
            Return _ControlsToBind
        End Get
        Private Set(value As IEnumerable(Of BaseEdit))
            _ControlsToBind = value
        End Set
    End Property


#End Region '"Declarations"

#Region "Ctor"

    ''' <summary>
    ''' Sets the Save, Cancel and Show-all buttons from the initial IsEditing and EditableRow state
    ''' before any row is bound.
    ''' </summary>
    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        EnablenButtons()
        EnablenButtonsRow()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

#End Region '"Ctor"

#Region "Die ControlWithEditableRow: Abstract Member "

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public Overrides Property EditableRow As DevExpress.Xpo.XPBaseObject
        Get
            Return MyBase.EditableRow
        End Get
        Set(value As DevExpress.Xpo.XPBaseObject)
            ' Assigning the same object again does nothing. When a row is already loaded and being
            ' edited, the user is asked to save it before the switch. The new row is then bound
            ' and the buttons are updated.
            If MyBase.EditableRow Is value Then Return
            If MyBase.EditableRow IsNot Nothing AndAlso IsEditing Then DoQuerySave()
            MyBase.EditableRow = value
            DoBind()
            EnablenButtonsRow()
        End Set
    End Property

    ''' <summary>
    ''' Derived from the allow-edit toggle rather than stored; setting it flips the toggle and
    ''' reapplies read-only to every editor.
    ''' </summary>
    Friend Property IsReadOnly As Boolean
        Get
            Return Not BtnAllowEdit.Checked
        End Get
        Set(value As Boolean)
            If IsReadOnly = value Then Return
            BtnAllowEdit.Checked = Not value
            DoSetEditorsReadOnly()
        End Set
    End Property

#End Region '"Abstract Memebers"

#Region "besonderen"

    Private Sub ucEditorBase_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        ' With the null-conditional operators, a missing row type or editor list gives empty text
        ' in the label instead of an exception.
        Me.LblInfoRowTyp.Caption = String.Format("RowType: '{0}', {1} Editors", RowType?.Name, ControlsToBind?.Count)
    End Sub

    ''' <summary>
    ''' The order matters here: editors must be created before DoBind, which returns early while
    ''' ControlsToBind is Nothing, and read-only is applied after binding.
    ''' </summary>
    Private Sub Me_HandleCreatingFirstRuntime(Sender As Object, e As System.EventArgs) Handles Me.HandleCreatingFirstRuntime

        Dim e1 As SettingLayoutZusatzTextEventArgs = OnSettingLayoutZusatzText(Me.LayProv)
        Me.LayProv.DoSetzeZusatzInAlleItems(e1.ZusatzText)

        'Erst die Editoren
        Me.InitEditors()
        Me.DoBind()

        DoSetEditorsReadOnly()

    End Sub

#End Region '"besonderen"

#Region "Initialisieren"

    Private Sub InitEditors()

        ' Handlers of CreatingBaseEdits may set the two column-name lists on e before they are
        ' passed to the creation call below.
        Dim e As New CreatingBaseEditsEventArgs(Me.TypeColumnInfos)
        RaiseEvent CreatingBaseEdits(Me, e)

        ' ToArray materializes the editors once, so later loops in DoBind, DoClearBinding and
        ' DoSetEditorsReadOnly all work on the same instances.
        Me.ControlsToBind = FktColumnInfoLayoutControl.
                                CreateControlsForTypeInLayoutControlGroup(Me.TypeColumnInfos,
                                                                              Me.Root,
                                                                          e.ColumnamesJa,
                                                                          e.ColumnamesNein, Nothing).GetBaseEdits.
                                                                                  ToArray


    End Sub


#End Region '"Initialisieren"


#Region "Private Sub-Routinen am Headcontrol"

    Private Sub BarManager1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarManager1.ItemClick

        mFktDirekt.TrySub1(Me, AddressOf DoItemClick, e, True, Nothing)

    End Sub

    Private Sub BtnAllowEdit_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BtnAllowEdit.CheckedChanged


        Me.IsReadOnly = Not BtnAllowEdit.Checked
        DoSetEditorsReadOnly()


    End Sub

#End Region '"Private Sub-Routinen am Headcontrol"

#Region "change"

    Private Sub ucEditorBase_IsEditingChanged(sender As Object, e As EventArgs) Handles Me.IsEditingChanged

        EnablenButtons()

    End Sub

    Private Sub ucEditorBase_EditableRowChanged(sender As Object, e As DevExpress.Xpo.ObjectChangeEventArgs) Handles Me.EditableRowChanged

        Select Case e.Reason
            Case DevExpress.Xpo.ObjectChangeReason.None

            Case Else
        End Select


    End Sub

    Private Sub ucEditorBase_MasterRowChanged(sender As Object, e As RowChangedEventArgs) Handles Me.MasterRowChanged

        Me.EditableRow = Me.CurrentMasterRow

    End Sub

#End Region 'change

#Region "DoMeth'e"

    Private Sub DoItemClick(e As DevExpress.XtraBars.ItemClickEventArgs)

        ' Select Case True runs the first branch whose expression is true; the items are compared
        ' by reference, so clicks on other bar items fall through without action.
        Select Case True 'Aus Enum und in der reihenfolge wie die .designer.vb
            Case e.Item Is BtnSave
                DoSaveOrCancel(True)

            Case e.Item Is BtnCancel
                DoSaveOrCancel(False)

            Case e.Item Is BtnShowAllData
                fShowProps.Show_Props(Me.EditableRow, Me, "", False)

        End Select

    End Sub

    Private Sub DoSaveOrCancel(IsSave As Boolean)

        ' The bound row must implement IEditableObject, because both EndEdit and CancelEdit go
        ' through this cast.
        Dim Obj As System.ComponentModel.IEditableObject = CType(EditableRow, System.ComponentModel.IEditableObject)
        Dim Frm As fBaseDx = Me.FindForm()

        If IsSave Then

            Me.ValidateChildren()
            If Not Frm.ValidateChildren Then
            End If

            ' The validation errors are joined with line breaks, and PasswordCrypted is left out
            ' of the check. Any non-empty result shows a message and returns, so EndEdit is not
            ' called and IsEditing stays True.
            Dim s As String = ValidateObject(Obj, True, {"PasswordCrypted"}).GetTextToStrings(vbCrLf)

            If s <> "" Then

                MsgDxEx(Me, String.Format("Eingabe enthält Fehler!{0}{1}{2}", vbCrLf, s, vbCrLf))

                Return


            End If


            Obj.EndEdit()

        Else

            Obj.CancelEdit()

        End If

        ' This is reached only after a successful EndEdit or a CancelEdit.
        Me.IsEditing = False

    End Sub

    Private Sub DoQuerySave()

        Dim Frage As String = "Möchten Sie die geänderten Daten speichern?"

        ' Only a Yes answer saves. On any other answer, neither EndEdit nor CancelEdit is called
        ' here before the row is replaced.
        If MsgDxFrage(Me, Frage) = DialogResult.Yes Then

            mFktDirekt.TrySub1(Me, AddressOf DoSaveOrCancel, True, True, Nothing)

        End If

    End Sub

    Private Sub EnablenButtons()

        Me.BtnSave.Enabled = Me.IsEditing
        Me.BtnCancel.Enabled = Me.IsEditing

    End Sub

    Private Sub EnablenButtonsRow()

        Dim IsRow As Boolean = Me.EditableRow IsNot Nothing
        Me.BtnShowAllData.Enabled = IsRow

    End Sub


#End Region '"DoMeth'e"


#Region "Binding"


    ''' <summary>
    ''' Setzt Editors readonly je nach übergebener DB-Spalteninfo
    ''' </summary>
    Private Sub DoSetEditorsReadOnly()

        ' For example, with the toggle checked and a row bound, an editor becomes read-only only
        ' if its column info says ReadOnly. With the toggle unchecked, or with no row, every
        ' editor is read-only.
        Dim IsCanNotEdit As Boolean = Not Me.BtnAllowEdit.Checked OrElse
                                   Me.EditableRow Is Nothing

        Dim Be As BaseEdit

        For Each Be In Me.ControlsToBind

            Be.ReadOnly =
                IsCanNotEdit _
                OrElse
                 ' Every editor's Name must be a key in ColumnInfoDic, or this lookup throws.
                 Me.TypeColumnInfos.ColumnInfoDic(Be.Name).ReadOnly

        Next

    End Sub

    ''' <summary>
    ''' Holds the bindings created by the latest DoBind; it is emptied at the start of each call.
    ''' </summary>
    Private Property BindingLst As List(Of Binding) = New List(Of Binding)

    Public Sub DoBind()

        ' Skips all work before InitEditors has created the editors, or when none were created.
        If Me.ControlsToBind Is Nothing Then Return
        If Me.ControlsToBind.Count = 0 Then Return

        Dim IsRow As Boolean = Me.EditableRow IsNot Nothing


        'Aufraümen der Diversen Bereiche
        'Bindings
        BindingLst.Clear()

        If IsRow Then

            Dim Be As BaseEdit
            Dim Name As String
            Dim NBnd As Binding


            For Each Be In Me.ControlsToBind

                Name = Be.Name

                'Bind
                NBnd = FktBaseEdits.BindBaseEditToObject(Be, Me.EditableRow, "")

                If NBnd IsNot Nothing Then
                    NBnd.FormattingEnabled = True
                    BindingLst.Add(NBnd)
                Else
                    ' When an editor could not be bound, it shows DBNull instead of a value left
                    ' over from the previous row.
                    Be.EditValue = DBNull.Value
                End If

                Be.Enabled = IsRow

            Next

            'Ist Edit Enabled:
            BtnAllowEdit.Enabled = True

        Else
            ' With no row, every editor is unbound, emptied and disabled, and editing is switched
            ' off.
            DoClearBinding()
        End If

        DoSetEditorsReadOnly()

    End Sub

    Private Sub DoClearBinding()

        For Each Be As BaseEdit In Me.ControlsToBind

            ' Clearing DataBindings detaches the editor from the old row, so clearing EditValue
            ' next does not write back into it.
            Be.DataBindings.Clear()
            Be.EditValue = Nothing
            Be.Enabled = False

        Next

        ' Unchecking the toggle makes IsReadOnly True, and disabling it stops the user from
        ' re-enabling edit until DoBind has a row again.
        BtnAllowEdit.Checked = False
        BtnAllowEdit.Enabled = False


    End Sub
#End Region '"Binding"


End Class
End Namespace
