' Gives a DevExpress-aware user control base a set of one-time runtime hooks. The constructor,
' handle creation, Load, the first parent change and the first visible change each raise a
' "before" event, let the normal WinForms handling run, and then raise "after" events. Every hook
' is skipped when IsDesignerHosted reports a designer. The handle, load, parent and visible hooks
' each keep a private flag that is set once the post-base event has been raised, so each of these
' sequences runs once per instance. The control also reports fixed size bounds to DevExpress
' layout through IXtraResizableControl, and DoSub runs actions while remembering the last failure
' instead of throwing.
Imports DevExpress.Utils.Controls
Imports DorraLor.Ex
Imports DorraLor.Extensions
Imports DorraLor.Interfaces
Imports DorraLor.WinForms

Namespace Dx.Controls.Base
Partial Public Class ucBaseDx
    'Erbt das UserControl, die soll von DiffControl abgeleitet sein

    Implements IFirstRuntimeLoad
    Implements IFirstRuntimeHandleCreated
    Implements IInitialize
    Implements IXtraResizableControl

    ''' <summary>
    ''' Used only to build mMax, so MaxSize reports 5000 x 5000 unless a derived class overrides it.
    ''' </summary>
    Dim MaxSide As Short = 5000
    ''' <summary>
    ''' Minimum and maximum handed to a DevExpress layout host through MinSize and MaxSize.
    ''' </summary>
    Dim mMin As Size = New Size(50, 50)
    Dim mMax As Size = New Size(MaxSide, MaxSide)

    Public Sub New()
        mIsInitialized = False
        ' And evaluates both sides. The handle flag still holds its initial False here, so in
        ' effect the designer check decides. The result is kept so that InitializedRuntime fires
        ' only when InitializingRuntime did.
        Dim IsInitMustExec As Boolean = Not Me.IsDesignerHosted() And Not IsHandleCreatedFirstRuntime

        If IsInitMustExec Then
            ' Raised before InitializeComponent, so the designer-created child controls do not
            ' exist yet, and only handlers attached by this point receive it.
            OnInitializingRuntime()
        End If

        InitializeComponent()

        ' Set between the two events, so InitializedRuntime handlers already see IsInitialized as
        ' True.
        mIsInitialized = True

        If IsInitMustExec Then
            OnInitializedRuntime()
        End If
    End Sub

    ''' <summary>
    ''' Overridable lets a derived control report other bounds, and the interface call reaches the
    ''' override because it is mapped to this member.
    ''' </summary>
    Public Overridable Shadows ReadOnly Property MinSize As Size Implements IXtraResizableControl.MinSize
        Get
            Return mMin
        End Get
    End Property

    Public Overridable Shadows ReadOnly Property MaxSize As Size Implements IXtraResizableControl.MaxSize
        Get
            Return mMax
        End Get
    End Property

    Public ReadOnly Property IsCaptionVisible As Boolean Implements IXtraResizableControl.IsCaptionVisible
        Get
            Return True
        End Get
    End Property


    Public Event Changed As EventHandler Implements IXtraResizableControl.Changed


    ''' <summary>
    ''' letze Exception
    ''' </summary>
    <System.ComponentModel.Browsable(false)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property LastExexption As Exception


    ''' <summary>
    ''' Gibt kein Exception aus. aber merkt es sich, ob init geklappt hat. nachträglich könne die Exp angezeigt werden:
    ''' if not LastExexption is nothing then throw Exception LastExexption end if
    ''' </summary>
    <System.ComponentModel.Browsable(false)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property IsInitedTrs As Boolean
    ''' <summary>
    ''' wird erst ausgelöst, wenn → IsInitedTrs = true ist
    ''' </summary>
    Public Event InitingFirstRuntime As EventHandler

    ''' <summary>
    ''' Raised in this order on the first runtime handle creation: Creating before the base
    ''' handling, then Created and CreatedAfter after it.
    ''' </summary>
    Public Event HandleCreatingFirstRuntime As EventHandler Implements IFirstRuntimeHandleCreated.HandleCreatingFirstRuntime
    Public Event HandleCreatedFirstRuntime As EventHandler Implements IFirstRuntimeHandleCreated.HandleCreatedFirstRuntime
    Public Event HandleCreatedFirstRuntimeAfter As EventHandler Implements IFirstRuntimeHandleCreated.HandleCreatedFirstRuntimeAfter


    ''' <summary>
    ''' Wraps the base handling between the first-runtime hooks and the global message-control
    ''' notifications, each pair placed symmetrically before and after MyBase.OnHandleCreated.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(e As System.EventArgs)
        Dim Msg As String = ""
        Try
            ' Computed once before any step, so the flag that OnHandleCreatedFirstRuntime sets
            ' does not cancel the second block of this same call. On later handle creations the
            ' flag is True and only the base handling runs.
            Dim HandleCreatedMustExec As Boolean = Not Me.IsDesignerHosted() AndAlso
                                                   Not IsHandleCreatedFirstRuntime

            If HandleCreatedMustExec Then
                Msg = "OnInitingFirstRuntime"
                OnInitingFirstRuntime()

                Msg = "OnHandleCreatingFirstRuntime"
                OnHandleCreatingFirstRuntime()

                Msg = "OnMessageControlHandleCreating"
                Global.DorraLor.WinForms.GlobalEvents.OnMessageControlHandleCreating(Me)              '12.02.2018
            End If

            Msg = "OnHandleCreated"
            ' Raises the standard HandleCreated event, so its handlers run after the "creating"
            ' hooks and before the "created" ones.
            MyBase.OnHandleCreated(e)

            If HandleCreatedMustExec Then
                Msg = "OnMessageControlCreated"
                Global.DorraLor.WinForms.GlobalEvents.OnMessageControlCreated(Me)                    '12.02.2018

                Msg = "OnHandleCreatedFirstRuntime"
                OnHandleCreatedFirstRuntime()

                Msg = "OnHandleCreatedFirstRuntimeAfter"
                OnHandleCreatedFirstRuntimeAfter()
            End If
        Catch ex As Exception
            ' Tags the exception with this control's Name but keeps a name that is already
            ' present, so the first control to tag it wins. A bare Throw keeps the original stack
            ' trace.
            If Not ex.Data.Contains("Controlname") Then ex.Data.Add("Controlname", Me.Name)
            Throw
        End Try
    End Sub

    Public Overridable Sub OnInitingFirstRuntime()
        RaiseEvent InitingFirstRuntime(Me, EventArgs.Empty)
    End Sub

    Public Overridable Sub OnHandleCreatingFirstRuntime() Implements IFirstRuntimeHandleCreated.OnHandleCreatingFirstRuntime
        RaiseEvent HandleCreatingFirstRuntime(Me, EventArgs.Empty)
    End Sub
    Public Overridable Sub OnHandleCreatedFirstRuntime() Implements IFirstRuntimeHandleCreated.OnHandleCreatedFirstRuntime
        RaiseEvent HandleCreatedFirstRuntime(Me, EventArgs.Empty)
        ' Set after the event, so HandleCreatedFirstRuntime handlers still see False. If an
        ' override skips MyBase, or an earlier step throws, the flag stays False and the whole
        ' sequence runs again on the next handle creation.
        mIsHandleCreatedFirstRuntime = True
    End Sub
    Public Sub OnHandleCreatedFirstRuntimeAfter() Implements IFirstRuntimeHandleCreated.OnHandleCreatedFirstRuntimeAfter
        RaiseEvent HandleCreatedFirstRuntimeAfter(Me, EventArgs.Empty)
    End Sub

    Dim mIsHandleCreatedFirstRuntime As Boolean = False

    Public ReadOnly Property IsHandleCreatedFirstRuntime As Boolean Implements IFirstRuntimeHandleCreated.IsHandleCreatedFirstRuntime
        Get
            Return mIsHandleCreatedFirstRuntime
        End Get
    End Property

    Public Event LoadingFirstRuntime As EventHandler Implements IFirstRuntimeLoad.LoadingFirstRuntime
    Public Event LoadFirstRuntime As EventHandler Implements IFirstRuntimeLoad.LoadFirstRuntime
    Public Event LoadFirstRuntimeAfter As EventHandler

    ' Overrides inherited class methods.
    Protected Overrides Sub OnLoad(e As EventArgs)
        ' Same pattern as handle creation: the flag is evaluated once and the base Load runs in
        ' every case.
        Dim LoadedFirstRuntimeMustExec As Boolean = Not Me.IsDesignerHosted() AndAlso
                                                    Not IsLoadedFirstRuntime

        If LoadedFirstRuntimeMustExec Then
            OnLoadingFirstRuntime()
        End If

        ' Raises the standard Load event between the first-runtime "loading" and "load" events.
        MyBase.OnLoad(e)

        If LoadedFirstRuntimeMustExec Then
            OnLoadFirstRuntime()
            ' Runs after OnLoadFirstRuntime has set the flag, so these handlers see
            ' IsLoadedFirstRuntime as True.
            OnLoadFirstRuntimeAfter()
        End If
    End Sub

    Public Overridable Sub OnLoadingFirstRuntime() Implements IFirstRuntimeLoad.OnLoadingFirstRuntime
        RaiseEvent LoadingFirstRuntime(Me, EventArgs.Empty)
    End Sub
    Public Overridable Sub OnLoadFirstRuntime() Implements IFirstRuntimeLoad.OnLoadFirstRuntime
        RaiseEvent LoadFirstRuntime(Me, EventArgs.Empty)

        ' An override that does not call MyBase leaves this False, and the load sequence then
        ' repeats on every later OnLoad.
        mIsLoadedFirstRuntime = True
    End Sub

    Public Overridable Sub OnLoadFirstRuntimeAfter()
        RaiseEvent LoadFirstRuntimeAfter(Me, EventArgs.Empty)
    End Sub

    Dim mIsLoadedFirstRuntime As Boolean = False

    ''' <summary>
    ''' auch wenn IsDesignerHosted = true dann
    ''' </summary>
    Public ReadOnly Property IsLoadedFirstRuntime As Boolean Implements IFirstRuntimeLoad.IsLoadedFirstRuntime
        Get
            Return mIsLoadedFirstRuntime
        End Get
    End Property
    ''' <summary>
    ''' A typed sender lets handlers use the control without a cast.
    ''' </summary>
    Public Delegate Sub ParentChangingFirstRuntimeEventHandler(Sender As ucBaseDx, e As EventArgs)
    Public Event ParentChangingFirstRuntime As ParentChangingFirstRuntimeEventHandler
    Public Delegate Sub ParentChangedFirstRuntimeEventHandler(Sender As ucBaseDx, e As EventArgs)
    Public Event ParentChangedFirstRuntime As ParentChangedFirstRuntimeEventHandler


    Protected Overrides Sub OnParentChanged(e As EventArgs)
        ' The first runtime parent change, typically the control being added to a container,
        ' triggers the hooks. Later re-parenting only runs the base handling.
        Dim IsParentChangedMustExec As Boolean = Not Me.IsDesignerHosted() AndAlso
                                                 Not IsParentChangedFirstRuntime


        If IsParentChangedMustExec Then
            OnParentChangingFirstRuntime()
        End If

        ' Raises the standard ParentChanged event between the two first-runtime events.
        MyBase.OnParentChanged(e)

        If IsParentChangedMustExec Then
            OnParentChangedFirstRuntime()
        End If
    End Sub

    Public Overridable Sub OnParentChangingFirstRuntime()
        RaiseEvent ParentChangingFirstRuntime(Me, EventArgs.Empty)
    End Sub

    Public Overridable Sub OnParentChangedFirstRuntime()
        RaiseEvent ParentChangedFirstRuntime(Me, EventArgs.Empty)
        ' Set only after the event, so a handler that re-parents the control would run the hooks
        ' again.
        mIsParentChangedFirstRuntime = True
    End Sub


    ''' <summary>
    ''' wird NUR my Runtime-Firstime ausgeloest, wenn IsDesignerHosted = false
    ''' </summary>
    Dim mIsParentChangedFirstRuntime As Boolean = False

    Public ReadOnly Property IsParentChangedFirstRuntime As Boolean
        Get
            Return mIsParentChangedFirstRuntime
        End Get
    End Property


    Public Delegate Sub VisibleFirstRuntimeBeforeEventHandler(Sender As ucBaseDx, e As EventArgs)
    ''' <summary>
    ''' super um Laufzeitdaten LoadFirstTime zu erzeugen
    ''' </summary>
    Public Event VisibleFirstRuntimeBefore As VisibleFirstRuntimeBeforeEventHandler

    Public Delegate Sub VisibleFirstRuntimeAfterEventHandler(Sender As ucBaseDx, e As EventArgs)
    ''' <summary>
    ''' super um Laufzeitdaten LoadFirstTime zu erzeugen
    ''' </summary>
    Public Event VisibleFirstRuntimeAfter As VisibleFirstRuntimeAfterEventHandler


    Protected Overrides Sub OnVisibleChanged(e As EventArgs)
        ' Requires Visible to be True, so becoming hidden first does not use up the one-time run.
        ' In WinForms, Visible also reflects the parents' visibility, so a control inside a hidden
        ' container waits until it is actually showing.
        Dim IsVisibleMustExec As Boolean = Not Me.IsDesignerHosted() AndAlso
                                           Not IsVisibleFirstRuntime _
                                           AndAlso Visible


        If IsVisibleMustExec Then
            OnVisibleFirstRuntimeBefore()
        End If

        ' The base raises VisibleChanged, so ucBaseDx_VisibleChanged sets WasShown between the
        ' Before and After events on the first showing.
        MyBase.OnVisibleChanged(e)

        If IsVisibleMustExec Then
            OnVisibleFirstRuntimeAfter()
        End If
    End Sub

    Public Overridable Sub OnVisibleFirstRuntimeBefore()
        RaiseEvent VisibleFirstRuntimeBefore(Me, EventArgs.Empty)
    End Sub

    Public Overridable Sub OnVisibleFirstRuntimeAfter()
        RaiseEvent VisibleFirstRuntimeAfter(Me, EventArgs.Empty)
        ' Set after the event, so VisibleFirstRuntimeAfter handlers still see
        ' IsVisibleFirstRuntime as False.
        mIsVisibleFirstRuntime = True
    End Sub

    ''' <summary>
    ''' wird NUR my Runtime-Firstime ausgeloest, wenn IsDesignerHosted = false
    ''' </summary>
    Dim mIsVisibleFirstRuntime As Boolean = False


    Public ReadOnly Property IsVisibleFirstRuntime As Boolean
        Get
            Return mIsVisibleFirstRuntime
        End Get
    End Property


    ''' <summary>
    ''' führt Sub auch aus, wenn Fehler war und zeigt es auch nicht an
    ''' </summary>
    Public Sub DoSub(TheSub As Action, Optional NurWenn_LastExexption_Nothing As Boolean = True,
                      Optional ShowErrorMsg As Boolean = True)
        ' With the default argument, one stored failure blocks all later calls until LastExexption
        ' is set back to Nothing. Example: the first DoSub throws and stores its exception, then
        ' DoSub(a) is skipped, while DoSub(a, False) runs a again.
        If Not NurWenn_LastExexption_Nothing OrElse (LastExexption Is Nothing) Then
            Try
                TheSub.Invoke()
            Catch ex As Exception
                ' The exception is swallowed. Callers learn of it only through LastExexption or
                ' the optional message, and a later failure replaces the stored one.
                Me.LastExexption = ex
                If ShowErrorMsg Then
                    ' ShowErrorMsg = False records the failure silently.
                    mFktDirekt.MsgDxEx(Me, ex, ShowDetails.Yes)
                End If

            End Try
        End If

    End Sub
#Region "IInitialize"

    ''' <summary>
    ''' False throughout the constructor until InitializeComponent returns, and True afterwards.
    ''' Nothing shown resets it.
    ''' </summary>
    Dim mIsInitialized As Boolean = False

    Public ReadOnly Property IsInitialized As Boolean Implements IInitialize.IsInitialized
        Get
            Return mIsInitialized
        End Get
    End Property

    Public Event InitializingRuntime As IInitialize.InitializingRuntimeEventHandler Implements IInitialize.InitializingRuntime

    Public Event InitializedRuntime As IInitialize.InitializedRuntimeEventHandler Implements IInitialize.InitializedRuntime

    Public Sub OnInitializingRuntime() Implements IInitialize.OnInitializingRuntime
        RaiseEvent InitializingRuntime(Me, EventArgs.Empty)
    End Sub
    ''' <summary>
    ''' OnInitializednRuntimeEvent is called as soon as the initializing method is finally completed
    ''' </summary>
    Public Sub OnInitializedRuntime() Implements IInitialize.OnInitializedRuntime
        RaiseEvent InitializedRuntime(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Backing field for WasShown. Its setter is private, so only this class can change it.
    ''' </summary>
    Private _WasShown As Boolean

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property WasShown As Boolean
        Private Set(value As Boolean)
            _WasShown = value
        End Set
        Get
            Return _WasShown
        End Get
    End Property

    ''' <summary>
    ''' Latches on the first change to Visible = True and never goes back to False. Unlike the
    ''' first-runtime visible hooks, it also runs when the control is hosted in a designer.
    ''' </summary>
    Private Sub ucBaseDx_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Me.WasShown = True
        End If
    End Sub

#End Region

End Class
End Namespace
