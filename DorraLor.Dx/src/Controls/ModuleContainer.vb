' A panel that hosts module controls and shows one at a time by bringing it to the front.
' LoadModul creates each module's control once, keyed by module name, and on later calls only
' brings the existing control forward. While a control is being created, a wait form is shown and
' the Action event reports the Loading, ControlCreated and Loaded stages to listeners.
' LoadModulAsync runs the same work on a task, which is why changes to the panel's controls go
' through Invoke.
Imports DorraLor.Helpers

Namespace Controls
    Public Class ModuleContainer
        Inherits Panel
        ''' <summary>
        ''' Placeholder that fills the panel while no module is loaded; it is removed when the first
        ''' module control is added.
        ''' </summary>
        Private Dummi0 As New System.Windows.Forms.Panel()
        Public Sub New()
            Dummi0.Dock = DockStyle.Fill
            Me.Controls.Add(Dummi0)
        End Sub
        Public Class ModulInfoControl
            Public ReadOnly Property Modul As ModulInfo
            Public ReadOnly Property Control As Control

            Friend Sub New(ByVal Modul As ModulInfo, ByVal Control As Control)
                Me.Modul = Modul
                Me.Control = Control
            End Sub

        End Class

        Public Enum ActionEnum
            Loading
            ControlCreated
            Loaded
        End Enum

        Public Class ActionEventArgs
            Inherits EventArgs
            Public ReadOnly Property Action As ActionEnum
            Public ReadOnly Property ModulInfo As ModulInfo
            Public ReadOnly Property Control As Control

            Public Sub New(ByVal ModulInfo As ModulInfo, ByVal Action As ActionEnum, ByVal Control As Control)
                Me.Action = Action
                Me.ModulInfo = ModulInfo
                Me.Control = Control

            End Sub
        End Class

        Public Event Action As EventHandler(Of ActionEventArgs)

        ''' <summary>
        ''' Created on first access through LoadedModules and sorted by module name, which is also
        ''' the key that stops a module from being created twice.
        ''' </summary>
        Private _LoadedModules As SortedDictionary(Of String, ModulInfoControl)
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        <System.ComponentModel.Browsable(False)>
        ReadOnly Property LoadedModules As SortedDictionary(Of String, ModulInfoControl)
            Get
                If _LoadedModules Is Nothing Then
                    _LoadedModules = New SortedDictionary(Of String, ModulInfoControl)
                End If
                Return _LoadedModules
            End Get
        End Property

        Public Async Function LoadModulAsync(ByVal ModulInfo As ModulInfo) As Task
            Await Task.Factory.StartNew(Sub() LoadModul(ModulInfo))
        End Function

        ''' <summary>
        ''' A name already in LoadedModules only brings its control to the front, with no wait form
        ''' and no events. Any exception closes the wait form and is shown in a message instead of
        ''' being passed to the caller.
        ''' </summary>
        Public Sub LoadModul(ByVal ModulInfo As ModulInfo)
            Try
                Dim lc As Control = Nothing
                If LoadedModules.ContainsKey(ModulInfo.Name) Then
                    lc = LoadedModules(ModulInfo.Name).Control
                    Invoke(Sub() lc.BringToFront())
                Else
                    ' Read before the new entry is added, so a count of 0 here means this is the
                    ' first module and the placeholder must go.
                    Dim MustRemoveDummi As Boolean = LoadedModules.Count = 0
                    DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(FindForm, GetType(Dx.Forms.WaitFormWithoutCancel), False, True, False)
                    OnAction(ModulInfo, ActionEnum.Loading, Nothing)
                    ' ControlType needs a parameterless constructor, and the created object is
                    ' converted to Control on assignment.
                    lc = Activator.CreateInstance(ModulInfo.ControlType)
                    OnAction(ModulInfo, ActionEnum.ControlCreated, lc)
                    LoadedModules.Add(ModulInfo.Name, New ModulInfoControl(ModulInfo, lc))
                    lc.Dock = DockStyle.Fill
                    Invoke(Sub()
                               Me.Controls.Add(lc)
                               Invoke(Sub() lc.BringToFront())
                               If MustRemoveDummi Then
                                   Me.Controls.Remove(Dummi0)
                               End If
                           End Sub)
                    OnAction(ModulInfo, ActionEnum.Loaded, lc)

                    DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()
                End If
            Catch ex As Exception
                DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
                MsgDxEx(Me, ex, DorraLor.Ex.ShowDetails.Yes)
            End Try

        End Sub

        ''' <summary>
        ''' Raises Action on whatever thread runs LoadModul, which is a task thread when
        ''' LoadModulAsync is used.
        ''' </summary>
        Private Function OnAction(ByVal ModulInfo As ModulInfo, ByVal Action As ActionEnum, ByVal Control As Control) As ActionEventArgs
            Dim e As New ActionEventArgs(ModulInfo, Action, Control)
            RaiseEvent Action(Me, e)
            Return e
        End Function
    End Class
End Namespace
