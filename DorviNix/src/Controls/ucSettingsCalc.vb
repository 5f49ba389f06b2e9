' Edits a calculation Parameter object. Editors found in the layout are bound to the parameter and
' its Dim2 part, Dim1 is handed to a nested control, and the whole object is shown in a property
' grid. A NestedPropertyChangedHelper tracks edits and enables the Save and Undo buttons. Loading,
' saving, undoing and setting defaults are all delegated to the host through the Action event,
' which must be marked handled.
Imports DevExpress.XtraLayout
Imports DevExpress.XtraEditors
Imports DorraLor.Lists
Imports DorraLor.WinForms.Helpers
Imports DorraLor.Helpers
Imports DorraLor.Extensions
Imports RensaBex.OptiObjects
Imports DorraLor.Standard.Std

Imports IOptiObjects.Enginee
Imports IOptiObjects
Imports DorraLor


Namespace Controls
''' <summary>
''' Daten anzeigen und Editieren für Calculation
''' </summary>
''' <remarks></remarks>
<ComponentModel.DefaultEvent("Action")> Partial Public Class ucSettingsCalc : Inherits DorraLor.Dx.Controls.Base.ucBaseDx
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    ''' <summary>
    ''' Die Seite die beim ersten Anzeigen angezeigt werden soll
    ''' </summary>
    ''' <remarks></remarks>
    Public Property TabPageFirstShow As tabPage = tabPage.Allg

    ''' <summary>
    ''' Watches the current parameter for edits and is replaced on every CalcParameter assignment.
    ''' Because it is declared WithEvents, its Changed handler follows each new instance.
    ''' </summary>
    Private WithEvents NestedPropertyChangedHelper As NestedPropertyChangedHelper

    Private _CalcParameter As Parameter = Nothing
    ''' <summary>
    ''' These editor lists are filled once in InitEditors and rebound whenever a new parameter is
    ''' assigned.
    ''' </summary>
    Private ReadOnly BEsParameter As New List(Of BaseEdit)
    Private ReadOnly BEsParameterD2 As New List(Of BaseEdit)

    <ComponentModel.Browsable(False)>
    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property CalcParameter As Parameter
        Get
            Return _CalcParameter
        End Get
        Set(value As Parameter)
            ' Reassigning the same instance is ignored, so the change flag is not reset.
            If _CalcParameter Is value Then Exit Property
            ' The old helper is cleared so it stops watching the previous object.
            If NestedPropertyChangedHelper IsNot Nothing Then
                NestedPropertyChangedHelper.ClearObjects()
                NestedPropertyChangedHelper = Nothing
            End If

            _CalcParameter = value
            ' The value must not be Nothing, because DoBindEditors reads its Dim2 and Dim1
            ' members.
            DoBindEditors()
            DoSetDatePropGrid()
            NestedPropertyChangedHelper = New NestedPropertyChangedHelper(value)
            ' A freshly assigned parameter counts as unchanged, so Save and Undo start disabled.
            NestedPropertyChangedHelper.IsChanged = False
            Me.DoIsChanged()
        End Set
    End Property

    Public Event Action As EventHandler(Of ActionEventArgs)

    ''' <summary>
    ''' Radio items and editor lists are prepared before the saved value is requested. A parameter
    ''' assigned in response is then bound to lists that are already filled.
    ''' </summary>
    Private Sub ucSettingsCalc_HandleCreatingFirstRuntime(Sender As Object, e As System.EventArgs) _
        Handles Me.HandleCreatingFirstRuntime

        ' Init Radiogroups
        InitRadioGroups()

        ' Init Editors
        InitEditors()

        ' Daten vom Parent holen
        Me.OnAction(ActionTypeEnum.ClickedNeedCurrentSavedValue)

    End Sub
    ''' <summary>
    ''' A TabPageFirstShow value outside the enum leaves the layout's current tab selected.
    ''' </summary>
    Private Sub ucSettingsCalc_LoadFirstRuntime(Sender As Object, e As EventArgs) Handles Me.LoadFirstRuntime
        Select Case Me.TabPageFirstShow
            Case tabPage.Allg
                lctMain.SelectedTabPage = lcgALLG
            Case tabPage.DIM1
                lctMain.SelectedTabPage = lcgDim1
            Case tabPage.DIM2
                lctMain.SelectedTabPage = lcgDim2
        End Select

        ' Needs a parent form at load time. Closing that form clears the helper.
        AddHandler FindForm.FormClosed, AddressOf Me.EhFormClosed
        DoIsChanged()
    End Sub

    Private Sub InitEditors()
        ' Collects the BaseEdit controls under the Root group, then splits them by their target
        ' type.
        Dim LstEditors = DorraLor.Dx.FktLayoutControl.GetAllBaseEditsInLayoutControlGroups({Root}, True)
        AddBaseEdit(Of RensaBex.OptiObjects.Parameter)(LstEditors, BEsParameter)
        AddBaseEdit(Of RensaBex.OptiObjects.ParameterDim2)(LstEditors, BEsParameterD2)
    End Sub
    Private Sub AddBaseEdit(Of Tziel)(LstAll As List(Of BaseEdit), LstZiel As List(Of BaseEdit))
        ' Keeps the controls the extension matches to properties of Tziel and casts each one to
        ' BaseEdit.
        LstZiel.AddRange(LstAll.GetBindableControlsForPropertiesFromDataSource(Of Tziel).ToNewListOfT(Function(PIV As PropertyInfoValuePair(Of Control)) CType(PIV.Value, BaseEdit)))
    End Sub


    ''' <summary>
    ''' Each radio group gets its items from the values of its enum.
    ''' </summary>
    Private Sub InitRadioGroups()
        DorraLor.Dx.FktRadioGroup.Enum_Values_Auf_Items(Of IOptiObjects.WastePositionEnum)(WastePosition)
        DorraLor.Dx.FktRadioGroup.Enum_Values_Auf_Items(Of IOptiObjects.DirectionVerEnum)(SnipDirectionVer)
        DorraLor.Dx.FktRadioGroup.Enum_Values_Auf_Items(Of IOptiObjects.DirectionHorEnum)(SnipDirectionHor)
        DorraLor.Dx.FktRadioGroup.Enum_Values_Auf_Items(Of IOptiObjects.CutModeEnum)(CutMode)
        DorraLor.Dx.FktRadioGroup.Enum_Values_Auf_Items(Of IOptiObjects.DirectionFirstCutEnum)(DirectionFirstCut)
        DorraLor.Dx.FktRadioGroup.Enum_Values_Auf_Items(Of IOptiObjects.SnipComingOffModeEnum)(SnipComingOffMode)
    End Sub

    Private Sub DoBindEditors()
        BEsParameter.BindToDataSource(CalcParameter, "")
        BEsParameterD2.BindToDataSource(CalcParameter.Dim2, "")
        ' Dim1 is not bound here; the nested control receives the object directly.
        UcSettingsCalcDim11.ParameterDim1 = CalcParameter.Dim1
    End Sub

    Private Sub DoSetDatePropGrid()
        ' Clearing the selection first makes the grid rebuild its rows from the new object.
        PropertyGrid1.SelectedObject = Nothing
        PropertyGrid1.SelectedObject = _CalcParameter
        PropertyGrid1.Refresh()
    End Sub



    Private Sub BtnUndo_Click(sender As Object, e As EventArgs) Handles BtnUndo.Click
        Me.TrySub(AddressOf Me.DoSetUndo, True, Nothing)
    End Sub
    Private Sub BtnDefault_Click(sender As Object, e As EventArgs) Handles BtnDefault.Click
        Me.TrySub(AddressOf Me.DoSetDefault, True, Nothing)
    End Sub
    Private Sub btnSave_Click(sender As Object, e As System.EventArgs) Handles btnSave.Click
        Me.TrySub(AddressOf Me.DoSave, True, Nothing)
    End Sub

    Private Sub EhFormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs)
        ' Stops change tracking once the hosting form is closed.
        NestedPropertyChangedHelper.ClearObjects()
    End Sub

    Private Sub NestedPropertyChangedHelper_Changed(sender As Object, e As EventArgs) Handles NestedPropertyChangedHelper.Changed
        Me.DoIsChanged()
    End Sub
    Private Sub DoIsChanged()
        ' Save and Undo are enabled only while the helper reports unsaved changes.
        DorraLor.WinForms.FktControls.Enablen(NestedPropertyChangedHelper.IsChanged, btnSave, BtnUndo)
    End Sub

    Private Sub DoSave()
        ' Validation commits pending editor input to the bound properties before the host is asked
        ' to save.
        Me.ValidateChildren()

        Dim ResE As ActionEventArgs = OnAction(ActionTypeEnum.ClickedSave)

        If Not ResE.Handled Then Exit Sub
        NestedPropertyChangedHelper.IsChanged = False
        Me.MsgDX("Parameter gespeichert.", MessageBoxIcon.Information, Nothing, MessageBoxButtons.OK, MessageBoxDefaultButton.Button1)
    End Sub
    Private Sub DoSetUndo()
        Dim E As ActionEventArgs = OnAction(ActionTypeEnum.ClickedNeedCurrentSavedValue)
        ' After the host restores the saved values, the control no longer counts as changed.
        If E.Handled Then NestedPropertyChangedHelper.IsChanged = False
    End Sub
    Private Sub DoSetDefault()
        Dim E As ActionEventArgs = OnAction(ActionTypeEnum.ClickedNeedDefault)
        ' Defaults are marked as changed so they can be saved or undone.
        If E.Handled Then NestedPropertyChangedHelper.IsChanged = True
    End Sub


    ''' <summary>
    ''' Raises Action tagged as Calc data. An unhandled event throws, so callers only ever receive
    ''' handled arguments.
    ''' </summary>
    Friend Function OnAction(ByVal ActionType As ActionTypeEnum) As ActionEventArgs
        Dim E As New ActionEventArgs(DataTypeEnum.Calc, ActionType)
        RaiseEvent Action(Me, E)
        If Not E.Handled Then Throw New Exception("Nicht behandelter Event 'Action'.")
        Return E
    End Function

    ''' <summary>
    ''' Each value selects one layout tab page in LoadFirstRuntime.
    ''' </summary>
    Public Enum tabPage
        Allg = 1
        DIM1 = 2
        DIM2 = 3
    End Enum

End Class
End Namespace
