' Turns WinForms lifecycle notifications (handle creation, load, parent change, first becoming
' visible) into one-shot "first runtime" events, and none of them fire while the control is hosted
' in a designer. Each region follows the same pattern. The guard is computed before the base
' handler runs, a "before" method fires ahead of the base call, and an "after" method fires behind
' it. That "after" method also sets the private latch field read by the matching Is... property.
' The constructor brackets InitializeComponent with initializing and initialized events, and DoSub
' runs actions whose exception is kept in LastExexption.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Xml.Serialization
Imports DorraLor.Interfaces

Namespace WinForms.Controls.Base
    Partial Public Class ucBase 
        Implements DorraLor.Interfaces.IFirstRuntimeLoad
        Implements DorraLor.Interfaces.IFirstRuntimeHandleCreated
        Implements IInitialize
        ''' <summary>
        ''' Defining Member Variables
        ''' </summary>
        ''' <remarks></remarks>
        <Browsable(False)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property LastExexption As Exception


#Region " Trs "
        <Browsable(False)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property IsInitedTrs As Boolean

#End Region

#Region " *** HandleCreatedFirstRuntime ***"
        Public Event HandleCreatingFirstRuntime(sender As Object, e As EventArgs) Implements IFirstRuntimeHandleCreated.HandleCreatingFirstRuntime
        Public Event HandleCreatedFirstRuntime(sender As Object, e As EventArgs) Implements IFirstRuntimeHandleCreated.HandleCreatedFirstRuntime
        Public Event HandleCreatedFirstRuntimeAfter(sender As Object, e As EventArgs) Implements IFirstRuntimeHandleCreated.HandleCreatedFirstRuntimeAfter


        ''' <summary>
        ''' Latch for the handle sequence, set only inside OnHandleCreatedFirstRuntime, so an
        ''' override of that method that skips the base call leaves it False and the whole sequence
        ''' repeats each time the handle is recreated.
        ''' </summary>
        Private mIsHandleCreatedFirstRuntime As Boolean = False

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            ' The guard is evaluated once, before MyBase.OnHandleCreated, so the creating and
            ' created phases always agree even if handlers change state in between.
            Dim IsFirstRuntime = Not Extensions.ExtensionsControl.IsDesignerHosted(Me) And Not IsHandleCreatedFirstRuntime
            If IsFirstRuntime Then OnHandleCreatingFirstRuntime()
            MyBase.OnHandleCreated(e)
            If IsFirstRuntime Then
                ' GlobalEvents is notified after the base handler has run but before the created
                ' events are raised.
                GlobalEvents.OnMessageControlCreated(Me)
                OnHandleCreatedFirstRuntime()
                OnHandleCreatedFirstRuntimeAfter()
            End If
        End Sub
        Public Overridable Sub OnHandleCreatingFirstRuntime() Implements IFirstRuntimeHandleCreated.OnHandleCreatingFirstRuntime
            RaiseEvent HandleCreatingFirstRuntime(Me, EventArgs.Empty)
        End Sub
        Public Overridable Sub OnHandleCreatedFirstRuntime() Implements IFirstRuntimeHandleCreated.OnHandleCreatedFirstRuntime
            RaiseEvent HandleCreatedFirstRuntime(Me, EventArgs.Empty)
            ' The latch is set after raising, so handlers of HandleCreatedFirstRuntime still read
            ' IsHandleCreatedFirstRuntime as False.
            mIsHandleCreatedFirstRuntime = True
        End Sub
        Public Sub OnHandleCreatedFirstRuntimeAfter() Implements IFirstRuntimeHandleCreated.OnHandleCreatedFirstRuntimeAfter
            RaiseEvent HandleCreatedFirstRuntimeAfter(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property IsHandleCreatedFirstRuntime As Boolean Implements IFirstRuntimeHandleCreated.IsHandleCreatedFirstRuntime
            Get
                Return mIsHandleCreatedFirstRuntime
            End Get
        End Property
#End Region

#Region " *** LoadFirstRuntime ***"
        Public Event LoadingFirstRuntime(sender As Object, e As EventArgs) Implements IFirstRuntimeLoad.LoadingFirstRuntime
        Public Event LoadFirstRuntime(sender As Object, e As EventArgs) Implements IFirstRuntimeLoad.LoadFirstRuntime
        ''' <summary>
        ''' This event is not part of IFirstRuntimeLoad, so only code that knows ucBase can
        ''' subscribe to it.
        ''' </summary>
        Public Event LoadFirstRuntimeAfter As EventHandler

        Private mIsLoadedFirstRuntime As Boolean = False

        Protected Overrides Sub OnLoad(e As EventArgs)
            Dim IsFirstRuntime = Not Extensions.ExtensionsControl.IsDesignerHosted(Me) And Not IsLoadedFirstRuntime
            If IsFirstRuntime Then OnLoadingFirstRuntime()
            MyBase.OnLoad(e)
            If IsFirstRuntime Then
                OnLoadFirstRuntime()
                OnLoadFirstRuntimeAfter()
            End If
        End Sub
        Public Overridable Sub OnLoadingFirstRuntime() Implements IFirstRuntimeLoad.OnLoadingFirstRuntime
            RaiseEvent LoadingFirstRuntime(Me, EventArgs.Empty)
        End Sub
        Public Overridable Sub OnLoadFirstRuntime() Implements IFirstRuntimeLoad.OnLoadFirstRuntime
            RaiseEvent LoadFirstRuntime(Me, EventArgs.Empty)
            ' As with the handle latch, an override that does not call this base method keeps the
            ' load sequence firing on every OnLoad.
            mIsLoadedFirstRuntime = True
        End Sub
        Public Overridable Sub OnLoadFirstRuntimeAfter()
            RaiseEvent LoadFirstRuntimeAfter(Me, EventArgs.Empty)
        End Sub

        Public ReadOnly Property IsLoadedFirstRuntime As Boolean Implements IFirstRuntimeLoad.IsLoadedFirstRuntime
            Get
                Return mIsLoadedFirstRuntime
            End Get
        End Property
#End Region

#Region " *** ParentChangedFirstRuntime ***"
        Public Event ParentChangingFirstRuntime(Sender As ucBase, ByVal e As EventArgs)
        Public Event ParentChangedFirstRuntime(Sender As ucBase, ByVal e As EventArgs)

        Private mIsParentChangedFirstRuntime As Boolean = False

        Protected Overrides Sub OnParentChanged(e As EventArgs)
            ' The guard fires on the first parent change of any kind, including one that sets
            ' Parent to Nothing.
            Dim IsFirstRuntime = Not Extensions.ExtensionsControl.IsDesignerHosted(Me) And Not IsParentChangedFirstRuntime
            If IsFirstRuntime Then OnParentChangingFirstRuntime()
            MyBase.OnParentChanged(e)
            If IsFirstRuntime Then
                OnParentChangedFirstRuntime()
            End If
        End Sub
        Public Overridable Sub OnParentChangingFirstRuntime()
            RaiseEvent ParentChangingFirstRuntime(Me, EventArgs.Empty)
        End Sub
        Public Overridable Sub OnParentChangedFirstRuntime()
            RaiseEvent ParentChangedFirstRuntime(Me, EventArgs.Empty)
            mIsParentChangedFirstRuntime = True
        End Sub

        Public ReadOnly Property IsParentChangedFirstRuntime As Boolean
            Get
                Return mIsParentChangedFirstRuntime
            End Get
        End Property
#End Region

#Region " *** VisibleFirstRuntime ***"
        Public Event VisibleFirstRuntimeBefore(Sender As ucBase, ByVal e As EventArgs)
        Public Event VisibleFirstRuntimeAfter(Sender As ucBase, ByVal e As EventArgs)

        Private mIsVisibleFirstRuntime As Boolean = False

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            ' Me.Visible is part of the guard, so a change to hidden does not use up the one-shot:
            ' a control that is hidden and then shown fires on the show.
            Dim IsFirstRuntime = Not Extensions.ExtensionsControl.IsDesignerHosted(Me) And Not IsVisibleFirstRuntime And Me.Visible
            If IsFirstRuntime Then OnVisibleFirstRuntimeBefore()
            ' The base call raises VisibleChanged, which runs ucBaseDx_VisibleChanged, so WasShown
            ' is already True when VisibleFirstRuntimeAfter fires.
            MyBase.OnVisibleChanged(e)
            If IsFirstRuntime Then OnVisibleFirstRuntimeAfter()
        End Sub
        Public Overridable Sub OnVisibleFirstRuntimeBefore()
            RaiseEvent VisibleFirstRuntimeBefore(Me, EventArgs.Empty)
        End Sub
        Public Overridable Sub OnVisibleFirstRuntimeAfter()
            RaiseEvent VisibleFirstRuntimeAfter(Me, EventArgs.Empty)
            mIsVisibleFirstRuntime = True
        End Sub

        Public ReadOnly Property IsVisibleFirstRuntime As Boolean
            Get
                Return mIsVisibleFirstRuntime
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Runs TheSub and keeps any exception instead of throwing it. With the defaults, once one
        ''' call has failed and set LastExexption, every later call is skipped until LastExexption
        ''' is set back to Nothing. Passing False for NurWenn_LastExexption_Nothing runs the action
        ''' regardless.
        ''' </summary>
        Public Sub DoSub(TheSub As Action, Optional NurWenn_LastExexption_Nothing As Boolean = True, Optional ShowErrorMsg As Boolean = True)
            If Not NurWenn_LastExexption_Nothing OrElse LastExexption Is Nothing Then
                Try

                    TheSub.Invoke

                Catch ex As Exception
                    LastExexption = ex
                    ' The exception is not rethrown, and FktMsg.MsgEx is called with the control
                    ' and the exception only when ShowErrorMsg is True.
                    If ShowErrorMsg Then FktMsg.MsgEx(Me, ex)
                End Try
            End If

        End Sub


#Region " Initializing/Initialize "
        Public ReadOnly Property IsInitialized As Boolean Implements IInitialize.IsInitialized
            Get
                Return mIsInitialized
            End Get
        End Property
        Public Event InitializingRuntime(sender As Object, e As EventArgs) Implements IInitialize.InitializingRuntime
        Public Event InitializedRuntime(sender As Object, e As EventArgs) Implements IInitialize.InitializedRuntime

        Private mIsInitialized As Boolean = False

        Public Sub New()
            MyBase.New

            mIsInitialized = False
            ' The latch field still holds its initial False here, so in practice only designer
            ' hosting decides whether the initializing events fire.
            Dim IsInitingRuntime = Not Extensions.ExtensionsControl.IsDesignerHosted(Me) And Not IsHandleCreatedFirstRuntime
            If IsInitingRuntime Then OnInitializingRuntime()

            InitializeComponent()

            ' IsInitialized becomes True only after InitializeComponent returns, and if that call
            ' throws, the constructor fails and InitializedRuntime is never raised.
            mIsInitialized = True

            If IsInitingRuntime Then OnInitializedRuntime()
        End Sub
        Public Sub OnInitializingRuntime() Implements IInitialize.OnInitializingRuntime
            RaiseEvent InitializingRuntime(Me, EventArgs.Empty)
        End Sub
        Public Sub OnInitializedRuntime() Implements IInitialize.OnInitializedRuntime
            RaiseEvent InitializedRuntime(Me, EventArgs.Empty)
        End Sub

#End Region

#Region "WasShown"
        ''' <summary>
        ''' Becomes True on any change to visible and is never reset, because its setter is private
        ''' and only ucBaseDx_VisibleChanged writes it.
        ''' </summary>
        <Browsable(False)>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property WasShown As Boolean
            Private Set(value As Boolean)
                _WasShown = value
            End Set
            Get
                Return _WasShown
            End Get
        End Property
        Private _WasShown As Boolean

        ''' <summary>
        ''' Unlike the first-runtime events, this handler also runs when the control is hosted in a
        ''' designer.
        ''' </summary>
        Private Sub ucBaseDx_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
            If Me.Visible Then
                WasShown = True
            End If
        End Sub
#End Region

    End Class
End Namespace
