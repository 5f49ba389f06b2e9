' Base form that raises one-time runtime hooks around InitializeComponent, OnHandleCreated and
' OnLoad, and adds close handling. Each hook runs only outside the designer, and the handle and
' load hooks run only once, guarded by the mIs… flags; each pair raises its -ing event before the
' wrapped call and its -ed event after it. First load also wires optional Escape closing and the
' system menu entry that WndProc routes back to SystemContextmenu. FormClosing validates children,
' sets IsClosing and closes MDI children, and DoSub runs actions while keeping the last exception.
Imports System.ComponentModel
Imports DorraLor.Extensions
Imports DorraLor.Interfaces
Imports DorraLor.Standard
Imports DorraLor.WinForms
Imports DorraLor.WinForms.Helpers

Namespace WinForms.Forms
Public Class fBase
    Implements Interfaces.IFirstRuntimeLoad, Interfaces.IFirstRuntimeHandleCreated, Interfaces.IInitialize, ISupportInitialize
    '- Event handle created or load
    Public Event HandleCreatingFirstRuntime As EventHandler Implements IFirstRuntimeHandleCreated.HandleCreatingFirstRuntime
    Public Event HandleCreatedFirstRuntime As EventHandler Implements IFirstRuntimeHandleCreated.HandleCreatedFirstRuntime
    Public Event LoadingFirstRuntime As EventHandler Implements IFirstRuntimeLoad.LoadingFirstRuntime
    Public Event LoadFirstRuntime As EventHandler Implements IFirstRuntimeLoad.LoadFirstRuntime
    Public Event HandleCreatedFirstRuntimeAfter As EventHandler Implements IFirstRuntimeHandleCreated.HandleCreatedFirstRuntimeAfter '- Wird immer getriggert, also auch wenn vorher disposed!

    ''' <summary>
    ''' Shared, so one subscription sees the first load of every fBase instance.
    ''' </summary>
    Public Shared Event GlobalLoadFirstRuntime As EventHandler

    Private mIsLoadedFirstRuntime As Boolean = False
    ''' <summary>
    ''' Set only in OnHandleCreatedFirstRuntime, so a recreated handle does not raise the
    ''' first-runtime handle events again.
    ''' </summary>
    Private mIsHandleCreatedFirstRuntime As Boolean = False
    Public ReadOnly Property IsHandleCreatedFirstRuntime As Boolean Implements Interfaces.IFirstRuntimeHandleCreated.IsHandleCreatedFirstRuntime
        Get
            Return mIsHandleCreatedFirstRuntime

        End Get
    End Property
    Public ReadOnly Property IsLoadedFirstRuntime As Boolean Implements Interfaces.IFirstRuntimeLoad.IsLoadedFirstRuntime
        Get
            Return mIsLoadedFirstRuntime

        End Get
    End Property

    Public Sub OnHandleCreatingFirstRuntime() Implements IFirstRuntimeHandleCreated.OnHandleCreatingFirstRuntime
        RaiseEvent HandleCreatingFirstRuntime(Me, EventArgs.Empty)

    End Sub

    Public Sub OnHandleCreatedFirstRuntime() Implements IFirstRuntimeHandleCreated.OnHandleCreatedFirstRuntime
        mIsHandleCreatedFirstRuntime = True
        RaiseEvent HandleCreatedFirstRuntime(Me, EventArgs.Empty)

    End Sub

    Public Sub OnHandleCreatedFirstRuntimeAfter() Implements IFirstRuntimeHandleCreated.OnHandleCreatedFirstRuntimeAfter
        RaiseEvent HandleCreatedFirstRuntimeAfter(Me, EventArgs.Empty)

    End Sub

    Public Sub OnLoadingFirstRuntime() Implements IFirstRuntimeLoad.OnLoadingFirstRuntime
        RaiseEvent LoadingFirstRuntime(Me, EventArgs.Empty)

    End Sub

    Public Sub OnLoadFirstRuntime() Implements IFirstRuntimeLoad.OnLoadFirstRuntime
        mIsLoadedFirstRuntime = True
        RaiseEvent LoadFirstRuntime(Me, EventArgs.Empty)
        RaiseEvent GlobalLoadFirstRuntime(Me, EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' Written only by DoSub and never cleared here, so it also blocks later DoSub calls that keep
    ''' the default flag.
    ''' </summary>
    Public Property LastExexption As Exception

    Private _WasShown As Boolean
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property WasShown As Boolean
        Get
            Return _WasShown
        End Get
        Private Set(value As Boolean)
            _WasShown = value
        End Set
    End Property

    Private mIsClosing As Boolean
    Public Property IsClosing As Boolean
        Get
            Return mIsClosing
        End Get
        Private Set(value As Boolean)
            mIsClosing = value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public Property _FormInfos As New FormInfoHelper


    Private Sub fBase_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closes not started by the user or an MDI parent turn validation off; for example,
        ' CloseReason.ApplicationExitCall sets ValidateOnClosing to False, and the flag stays
        ' False for any later close of this form.
        Select Case e.CloseReason
            Case CloseReason.UserClosing, CloseReason.MdiFormClosing
            Case Else
                _FormInfos.ValidateOnClosing = False

        End Select

        If _FormInfos.ValidateOnClosing Then
            ' A failed validation cancels the close before IsClosing is set, so the form stays
            ' open and not marked as closing.
            If Not ValidateChildren() Then
                e.Cancel = True
                Exit Sub

            End If: End If

        IsClosing = True

        If Me.IsMdiContainer Then
            ' Each MDI child is asked to close while the parent's own close is still in progress.
            For Each childForm As Form In Me.MdiChildren
                childForm.Close()

            Next: End If


    End Sub

    Private mIsInitialized As Boolean = False

    Public ReadOnly Property IsInitialized As Boolean Implements Interfaces.IInitialize.IsInitialized
        Get
            Return mIsInitialized

        End Get

    End Property
    ''' <summary>
    ''' Wird nur im Runtime aufgerufen
    ''' </summary>
    Public Event InitializingRuntime(sender As Object, e As EventArgs) Implements Interfaces.IInitialize.InitializingRuntime
    Public Event InitializedRuntime(sender As Object, e As EventArgs) Implements Interfaces.IInitialize.InitializedRuntime

    Public Overridable Sub OnInitializingRuntime() Implements Interfaces.IInitialize.OnInitializingRuntime
        RaiseEvent InitializingRuntime(Me, EventArgs.Empty)

    End Sub

    Public Sub OnInitializedRuntime() Implements Interfaces.IInitialize.OnInitializedRuntime
        RaiseEvent InitializedRuntime(Me, EventArgs.Empty)
    End Sub

    Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit

    End Sub

    Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit

    End Sub

    Public Sub New()
        mIsInitialized = False

        ' In a new instance IsHandleCreatedFirstRuntime is still False, so this reduces to
        ' checking that the form is not hosted in the designer.
        Dim FirstRuntime As Boolean = (Extensions.ExtensionsControl.IsDesignerHosted(Me) = False) And (IsHandleCreatedFirstRuntime = False)

        ' Derived classes can override OnInitializingRuntime to act before the designer-generated
        ' controls exist.
        If FirstRuntime Then OnInitializingRuntime()

        InitializeComponent()
        ' Set between the two events, so InitializedRuntime handlers see IsInitialized as True.
        mIsInitialized = True
        If FirstRuntime Then OnInitializedRuntime()

    End Sub

    Private Sub fBase_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        WasShown = True

    End Sub

#Region "Menues"

    Public ReadOnly Property SystemContextmenu As New DorraLor.WinForms.Helpers.FormContextmenuHelper

    Private Sub DoLoadSystemContextmenu()
        ' MDI children get no centre entry, only the menu attached by ToForm.
        If Not IsMdiChild Then SystemContextmenu.AddMenuButtonCenter(Me, 0, "Zentrieren", 1000, Nothing, Nothing)
        SystemContextmenu.ToForm(Me)

    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The helper sees each message first; a message it reports as its own never reaches the
        ' base form.
        If SystemContextmenu.CheckWndProcForMyMenue(m) Then Exit Sub

        MyBase.WndProc(m)

    End Sub

#End Region


    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        Dim FirstRuntime As Boolean = (Extensions.ExtensionsControl.IsDesignerHosted(Me) = False) And (IsHandleCreatedFirstRuntime = False)

        ' Raised before MyBase.OnHandleCreated, so its handlers run before any HandleCreated
        ' subscribers.
        If FirstRuntime Then OnHandleCreatingFirstRuntime()
        MyBase.OnHandleCreated(e)

        If FirstRuntime Then
            ' The global notification comes before the form's own first-runtime events.
            GlobalEvents.OnMessageControlCreated(Me)
            OnHandleCreatedFirstRuntime()
            OnHandleCreatedFirstRuntimeAfter()
        End If

    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        ' Tracked by its own flag, independent of the handle flag, so load and handle hooks each
        ' fire once.
        Dim FirstRuntime As Boolean = (Extensions.ExtensionsControl.IsDesignerHosted(Me) = False) And (IsLoadedFirstRuntime = False)

        If FirstRuntime Then OnLoadingFirstRuntime()
        MyBase.OnLoad(e)

        If FirstRuntime Then
            If _FormInfos.SchliessenBeiESC Then
                ' KeyPreview lets the form receive Escape even when a child control has focus.
                KeyPreview = True
                AddHandler KeyDown, AddressOf EH_KeyDownCheckClose

            End If
            OnLoadFirstRuntime()
            ' The system menu is built after the load events, so their handlers can add entries
            ' before ToForm attaches it.
            DoLoadSystemContextmenu()

        End If

    End Sub

    Private Sub EH_KeyDownCheckClose(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            Me.Close()

        End If
    End Sub

    Public Sub DoSub(TheSub As Action, Optional NurWenn_LastExexption_Nothing As Boolean = True, Optional ShowErrorMsg As Boolean = True)
        ' With the default True, once an action has failed every later call is skipped until
        ' LastExexption is reset; passing False runs the action anyway. Exceptions are stored and
        ' optionally shown, never rethrown.
        If (Not NurWenn_LastExexption_Nothing) OrElse (LastExexption Is Nothing) Then
            Try
                TheSub.Invoke
            Catch Ex As Exception
                LastExexption = Ex
                If ShowErrorMsg Then FktMsg.MsgEx(Me, Ex)
            End Try
        End If
    End Sub

End Class
End Namespace
