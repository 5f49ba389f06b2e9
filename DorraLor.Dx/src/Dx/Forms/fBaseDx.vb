' Base DevExpress form that turns the repeatable WinForms handle-creation and load callbacks into
' one-time "first runtime" events, which are skipped while the form is designer hosted. The
' constructor raises the initializing events around InitializeComponent. Handle creation raises
' the handle events plus a global message-control notification. Load raises the load events, then
' wires ESC closing and the system context menu. Closing can validate all children and closes MDI
' children. DoSub runs actions and records the last exception, and WndProc lets the context-menu
' helper consume its own messages.
Option Strict On

Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.Skins
Imports DevExpress.Skins.XtraForm
Imports DevExpress.XtraEditors
Imports DorraLor.Dx.Forms.Helpers
Imports DorraLor.Ex
Imports DorraLor.Extensions
Imports DorraLor.Interfaces
Imports DorraLor.WinForms
Imports DorraLor.WinForms.Forms
Imports DorraLor.WinForms.Helpers

Namespace Dx.Forms


    Public Class fBaseDx
        Inherits XtraForm

        Implements IFirstRuntimeLoad
        Implements IFirstRuntimeHandleCreated
        Implements IInitialize
        Implements ISupportInitialize

#Region "IFirstRuntimeHandleCreated"
        Public Event HandleCreatingFirstRuntime(sender As Object, e As EventArgs) Implements IFirstRuntimeHandleCreated.HandleCreatingFirstRuntime
        Public Event HandleCreatedFirstRuntime(sender As Object, e As EventArgs) Implements IFirstRuntimeHandleCreated.HandleCreatedFirstRuntime
        Public Event LoadingFirstRuntime(sender As Object, e As EventArgs) Implements IFirstRuntimeLoad.LoadingFirstRuntime
        Public Event LoadFirstRuntime(sender As Object, e As EventArgs) Implements IFirstRuntimeLoad.LoadFirstRuntime
        Public Event HandleCreatedFirstRuntimeAfter(sender As Object, e As EventArgs) Implements IFirstRuntimeHandleCreated.HandleCreatedFirstRuntimeAfter
        ''' <summary>
        ''' Shared, so subscribers hear the first load of every fBaseDx instance, not just one form.
        ''' </summary>
        Public Shared Event GlobalLoadFirstRuntime As EventHandler

        Private mIsLoadedFirstRuntime As Boolean = False
        Private mIsHandleCreatedFirstRuntime As Boolean = False

        Public ReadOnly Property IsHandleCreatedFirstRuntime() As Boolean Implements IFirstRuntimeHandleCreated.IsHandleCreatedFirstRuntime
            Get
                Return mIsHandleCreatedFirstRuntime
            End Get
        End Property
        Public ReadOnly Property IsLoadedFirstRuntime As Boolean Implements IFirstRuntimeLoad.IsLoadedFirstRuntime
            Get
                Return mIsLoadedFirstRuntime
            End Get
        End Property

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            ' A handle can be recreated during a form's life, so this override may run several
            ' times. The flag set in OnHandleCreatedFirstRuntime limits the extra steps to the
            ' first run. The creating event is raised before the base call and the other three
            ' steps after it.
            Dim isFirstRuntime As Boolean = Me.IsDesignerHosted = False And Not Me.IsHandleCreatedFirstRuntime
            If isFirstRuntime Then Me.OnHandleCreatingFirstRuntime()
            MyBase.OnHandleCreated(e)
            If isFirstRuntime Then
                Global.DorraLor.WinForms.GlobalEvents.OnMessageControlCreated(Me)
                Me.OnHandleCreatedFirstRuntime()
                Me.OnHandleCreatedFirstRuntimeAfter()
            End If
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            Dim isFirstRuntime As Boolean = Me.IsDesignerHosted = False And Not Me.IsLoadedFirstRuntime
            If isFirstRuntime Then Me.OnLoadingFirstRuntime()
            MyBase.OnLoad(e)
            If isFirstRuntime Then
                ' The ESC handler is attached only once, at first load. KeyPreview lets the form
                ' see the key before the focused control does.
                If _FormInfos.SchliessenBeiESC Then
                    Me.KeyPreview = True
                    AddHandler Me.KeyDown, AddressOf EH_KeyDownCheckClose
                End If
                Me.OnLoadFirstRuntime()
                ' Runs after the load events, so items that LoadFirstRuntime handlers add to
                ' SystemContextmenu are in place before ToForm(Me) is called.
                Me.DoLoadSystemContextmenu()
            End If
        End Sub

        Public Sub OnHandleCreatingFirstRuntime() Implements IFirstRuntimeHandleCreated.OnHandleCreatingFirstRuntime
            RaiseEvent HandleCreatingFirstRuntime(Me, EventArgs.Empty)
        End Sub
        Public Sub OnHandleCreatedFirstRuntime() Implements IFirstRuntimeHandleCreated.OnHandleCreatedFirstRuntime
            ' The flag is set before raising, so handlers already see IsHandleCreatedFirstRuntime
            ' as True.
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
            ' Set before both events, so instance and global handlers see IsLoadedFirstRuntime as
            ' True.
            mIsLoadedFirstRuntime = True

            'Global rufen
            RaiseEvent LoadFirstRuntime(Me, EventArgs.Empty) 'Instanec
            RaiseEvent GlobalLoadFirstRuntime(Me, EventArgs.Empty) 'Global

        End Sub
#End Region

        ''' <summary>
        ''' Written by DoSub when its action throws, and it stays set until other code assigns it
        ''' again.
        ''' </summary>
        Public Property LastExexption As Exception

        Private _WasShown As Boolean
        <Browsable(False),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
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


#Region "FormInfos"
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Property _FormInfos As New FormInfoHelper
#End Region

        Public Event FirstVisible As EventHandler

        ''' <summary>
        ''' Starts True and is cleared on the first VisibleChanged, so FirstVisible fires at most
        ''' once per instance.
        ''' </summary>
        Private IsFirstVisible As Boolean = True

        Private Sub fBaseDx_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
            ' Set before validation, so it stays True even when the close is cancelled below.
            IsClosing = True

            'The Form is closing ( FormClosing event ) or ( CloseReason changed to CloseReason.None. )
            Select Case e.CloseReason
                Case System.Windows.Forms.CloseReason.UserClosing
                    'From this Form 
                Case System.Windows.Forms.CloseReason.MdiFormClosing
                    'child form is closing because its parents is closing
                Case Else
                    'something else
                    _FormInfos.ValidateOnClosing = False
            End Select

            If _FormInfos.ValidateOnClosing Then
                'Prüfe das gesamte Formular bei Schliesen() (Fasst alle Window() abbrechen Buttons zusammen
                If Me.ValidateChildren() = False Then
                    ' Failed validation cancels the close and returns before any MDI child is
                    ' touched.
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            If Me.IsMdiContainer Then
                For Each childForm In Me.MdiChildren
                    ' Each child close is wrapped on its own, so one child that throws does not
                    ' stop the remaining children from closing.
                    Try
                        childForm.Close()
                    Catch ex As Exception

                    End Try
                Next
            End If
        End Sub

        Private Sub EH_KeyDownCheckClose(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
        End Sub


#Region "CustomButton"
        Public Delegate Sub CreateCustomButtonsEventHandler(Sender As fBaseDx, e As Dx.Forms.Helpers.eCreateCustomButtons)
        Public Event CreateCustomButtons As CreateCustomButtonsEventHandler
        Public Delegate Sub CustomButtonClickEventHandler(Sender As fBaseDx, e As Dx.Forms.Helpers.eCustomButtonClick)
        Public Event CustomButtonClick As CustomButtonClickEventHandler

        ''' <summary>
        ''' Friend raisers, so only code in this assembly can trigger the custom button events.
        ''' </summary>
        Friend Sub OnCreateCustomButtons(e As Dx.Forms.Helpers.eCreateCustomButtons)
            RaiseEvent CreateCustomButtons(Me, e)
        End Sub

        Friend Sub OnCustomButtonClick(e As Dx.Forms.Helpers.eCustomButtonClick)
            RaiseEvent CustomButtonClick(Me, e)
        End Sub

#End Region

        ''' <summary>
        ''' DevExpress asks for this painter to draw the form border. This form always supplies a
        ''' CustomFormPainter bound to its own LookAndFeel.
        ''' </summary>
        Protected Overrides Function CreateFormBorderPainter() As FormPainter
            Return New CustomFormPainter(Me, Me.LookAndFeel)
        End Function

        Public Sub DoSub(TheSub As Action, Optional NurWenn_LastExexption_Nothing As Boolean = True, Optional ShowErrorMsg As Boolean = True)
            ' With the default True, the action runs only while LastExexption is Nothing. For
            ' example, if the first of three DoSub calls throws, the next two are skipped until
            ' LastExexption is cleared. Passing False runs the action regardless.
            If NurWenn_LastExexption_Nothing = False OrElse Me.LastExexption Is Nothing Then
                Try
                    TheSub.Invoke
                Catch ex As Exception
                    Me.LastExexption = ex
                    If ShowErrorMsg Then
                        ' The exception is recorded before the message is shown. With ShowErrorMsg
                        ' set to False it is only recorded.
                        mFktDirekt.MsgDxEx(Me, ex, ShowDetails.Yes)
                    End If
                End Try
            End If
        End Sub

#Region "Initialize"
        Private mIsInitialized As Boolean = False
        Public ReadOnly Property IsInitialized As Boolean Implements IInitialize.IsInitialized
            Get
                Return mIsInitialized
            End Get
        End Property

        Public Event InitializingRuntime As IInitialize.InitializingRuntimeEventHandler Implements IInitialize.InitializingRuntime
        Public Event InitializedRuntime As IInitialize.InitializedRuntimeEventHandler Implements IInitialize.InitializedRuntime
        Public Overridable Sub OnInitializingRuntime() Implements IInitialize.OnInitializingRuntime
            RaiseEvent InitializingRuntime(Me, EventArgs.Empty)
        End Sub
        Public Sub OnInitializedRuntime() Implements IInitialize.OnInitializedRuntime
            RaiseEvent InitializedRuntime(Me, EventArgs.Empty)
        End Sub


        ''' <summary>
        ''' Empty overridable ISupportInitialize hooks that subclasses can fill in.
        ''' </summary>
        Public Overridable Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Overridable Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
#End Region

        Public Sub New()

            mIsInitialized = False
            ' Here mIsHandleCreatedFirstRuntime still holds its initial False, so the check
            ' depends only on IsDesignerHosted.
            Dim isFirstRuntime As Boolean = Me.IsDesignerHosted = False And Not Me.IsHandleCreatedFirstRuntime
            If isFirstRuntime Then
                Me.OnInitializingRuntime()
            End If

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            mIsInitialized = True

            ' mIsInitialized is already True when InitializedRuntime is raised, while
            ' InitializingRuntime handlers saw it as False.
            If isFirstRuntime Then
                Me.OnInitializedRuntime()
            End If

        End Sub


#Region "SystemKontextmenu"
        Private Sub fBaseDx_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            Me.WasShown = True
        End Sub
        Public ReadOnly Property SystemContextmenu As New FormContextmenuHelper
        Private Sub DoLoadSystemContextmenu()
            ' MDI children get no "Zentrieren" entry, but every form still has the menu attached
            ' by ToForm.
            If Me.IsMdiChild = False Then
                Me.SystemContextmenu. _
                   AddMenuButtonCenter(Me, 0, "Zentrieren", 1000, Nothing, Nothing)
            End If

            Me.SystemContextmenu.ToForm(Me)
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            ' When the helper reports the message as its own, the base WndProc is skipped for that
            ' message.
            If Me.SystemContextmenu.CheckWndProcForMyMenue(m) Then
                Exit Sub
            End If
            MyBase.WndProc(m)
        End Sub
#End Region

        Private Sub fBaseDx_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
            If Me.IsFirstVisible Then
                Me.IsFirstVisible = False
                RaiseEvent FirstVisible(Me, EventArgs.Empty)
            End If
        End Sub
    End Class

End Namespace
