' Wraps one component registered with the provider and moves its layout to and from a byte blob
' stored under KeyReal. InitObjects fills Provider, Component and AutoLayout and picks TypeToUse.
' Init then waits for the control's handle, or treats a non-control as ready at once, tries one
' restore, and calls ComponentAdded so subclasses can hook change events. Subclasses set
' IsLayoutChanged, and an auto save (on handle destruction) writes only while that flag is set.
' All storage goes through GlobalSettings.DatabaseHelper, and nothing is read, written or deleted
' unless its HasDatabase returns True for this item.
Imports DorraLor.Extensions

Namespace Helpers
Public MustInherit Class cUseComponent

    Protected Sub New()

    End Sub

    Public MustOverride Sub ComponentAdded()

    ''' <summary>
    ''' Dirty flag that subclasses set from their change events; it gates only auto saves.
    ''' </summary>
    Private mIsLayoutChanged As Boolean = False
    ''' <summary>
    ''' Layout veändert!
    ''' </summary>
    Public Overridable Property IsLayoutChanged As Boolean
        Get
            Return mIsLayoutChanged
        End Get
        Set(ByVal value As Boolean)
            If mIsLayoutChanged = value Then Exit Property
            mIsLayoutChanged = value
        End Set
    End Property

    Private mIsRestored As Boolean = False
    ''' <summary>
    ''' Zuletzt restored
    ''' </summary>
    Friend Property IsRestored As Boolean
        Get
            Return mIsRestored
        End Get
        Set(ByVal value As Boolean)
            mIsRestored = value
            ' Setting IsRestored, to either value, clears the dirty flag, so property changes made
            ' by applying a stored layout are not later auto-saved as if the user had made them.
            IsLayoutChanged = False
        End Set
    End Property

    Private mIsHandleCreated As Boolean = False
    Public Property IsHandleCreated As Boolean
        Get
            Return mIsHandleCreated
        End Get
        Set(ByVal value As Boolean)
            mIsHandleCreated = value
        End Set
    End Property

    Public Property Component As ComponentModel.Component

    Public Property AutoLayout As AutoLayout

    ''' <summary>
    ''' Base key: AutoLayout.Key, or when that is empty the control's Name, or the type name for a
    ''' non-control. It is prefixed with Provider.ZusatzAll and "_" when that is set, so an empty
    ''' Key on a control named "grid1" with ZusatzAll "A" gives "A_grid1".
    ''' </summary>
    Private ReadOnly Property KeyReal0 As String
        Get
            Dim Key = AutoLayout.Key
            If Key = String.Empty Then
                Select Case Component.IsControl
                    Case True : Key = CType(Component, Control).Name
                    Case Else : Key = Component.GetType.Name
                End Select
            End If

            If Provider.ZusatzAll = "" Then
                Return Key
            Else
                Return String.Concat(Provider.ZusatzAll, "_", Key)
            End If
        End Get
    End Property
    ''' <summary>
    ''' ModeKeyReal picks the form of the stored key. Key uses KeyReal0 alone. ContainerKey puts the
    ''' container's name and the limiter in front of it. CompletePath adds every ancestor from the
    ''' container upward, except the component itself, through TvorRef, then adds KeyReal0 through
    ''' ThRef. AutoLayout.Zusatz is appended in every mode, and any other mode value leaves only
    ''' Zusatz.
    ''' </summary>
    Public ReadOnly Property KeyReal As String
        Get
            Dim Key As String = String.Empty
            Select Case AutoLayout.ModeKeyReal
                Case En.ModeKeyRealEnum.Key : Key = KeyReal0
                Case En.ModeKeyRealEnum.ContainerKey : Key = String.Concat(Provider.ContainerControl.Name, GlobalSettings.KeyPathLimiter, KeyReal0)
                Case En.ModeKeyRealEnum.CompletePath
                    Dim con As Control = Provider.ContainerControl
                    Do Until con Is Nothing
                        If Not con Is Component Then Key.TvorRef(con.Name, GlobalSettings.KeyPathLimiter)
                        con = con.Parent
                    Loop
                    Key.ThRef(KeyReal0, GlobalSettings.KeyPathLimiter)
            End Select
            Key &= AutoLayout.Zusatz
            Return Key
        End Get
    End Property

    ''' <summary>
    ''' Looked up from the component's runtime type in InitObjects; DoLayoutSave uses it to create
    ''' the PropsToSave instance.
    ''' </summary>
    Public TypeToUse As TypesToUse.TypeToUse
    Public Provider As AutoLayoutProvider
    ''' <summary>
    ''' Must run before Init or any key, load or save call, since all of them dereference Provider,
    ''' Component and AutoLayout.
    ''' </summary>
    Friend Sub InitObjects(ByVal Provider As AutoLayoutProvider, ByVal Component As ComponentModel.Component, ByVal AutoLayout As AutoLayout)
        Me.Provider = Provider
        Me.Component = Component
        Me.AutoLayout = AutoLayout

        Me.TypeToUse = GlobalSettings.TypesToUse.ItemByTypeComponente(Component.GetType)
    End Sub

    Friend Sub Init()
        Select Case Component.IsControl
            Case True
                Dim Ctrl As Control = Component
                ' The handle already exists, so no HandleCreated event will arrive; only the flag
                ' is set here, and restoring is left to callers of DoLayoutRestore.
                If Ctrl.IsHandleCreated Then
                    IsHandleCreated = True
                Else
                    AddHandler Ctrl.HandleCreated, AddressOf Eh_Control_HandleCreated
                End If
                ' Destroying the handle triggers an auto save, which writes only if
                ' IsLayoutChanged is set.
                If AutoLayout.SaveOnHandleDestroyed Then AddHandler Ctrl.HandleDestroyed, AddressOf Eh_ControlHandleDestroyed
            ' A non-control has no handle, so it counts as ready and goes through the
            ' handle-created path at once; the sender is not a Control, so no handler removal
            ' happens there.
            Case Else
                IsHandleCreated = True
                Eh_Control_HandleCreated(Component, EventArgs.Empty)
        End Select
        ' Runs after the immediate restore of a non-control, so subclass handlers attached here
        ' never see that restore's changes.
        ComponentAdded()
    End Sub

    ''' <summary>
    ''' Pumps pending messages before restoring. Any exception is shown and turned into False, so a
    ''' batch restore in cUseComponents goes on with the next item.
    ''' </summary>
    Friend Function DoLayoutRestore() As Boolean
        Try
            Application.DoEvents()
            Return DoLayoutRestore1
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Im Interval Layout wiederherstellen
    ''' </summary>
    Friend Function DoLayoutRestore1() As Boolean
        ' Gives False without loading when AutoLayout.IsUsed is off or the handle is not created
        ' yet.
        DoLayoutRestore1 = False
        If AutoLayout.IsUsed = False Then Exit Function
        If Not IsHandleCreated Then
            Exit Function
        End If
        DoLayoutRestore1 = DoRestore()
    End Function

    ''' <summary>
    ''' Unlike DoLayoutRestore1, this checks neither IsUsed nor the handle. RestoringComponent is
    ''' raised on every call, but RestoredComponent only after ComponentTo has applied a
    ''' deserialized layout. It returns False when there is no database, no blob for the key, or
    ''' deserialization yields Nothing.
    ''' </summary>
    Public Function DoRestore() As Boolean
        Dim Args As New GlobalEvents.LayoutRestoredEventArgs(Me, Component)
        Provider.OnRestoringComponent(Args)

        Dim Erg As Boolean = False
        Dim oLayout As Infos.PropsToSave = Nothing
        Dim Blob As Byte() = BlobLoad(Me)
        If Not Blob Is Nothing Then
            oLayout = CType(FktBlob.ObjectFromBlob(Blob, GlobalSettings.PackLayoutBlobs, DorraLor.En.ModeError.ShowMessage, Nothing), Infos.PropsToSave)
        End If

        If Not oLayout Is Nothing Then
            oLayout.ComponentTo(Me, Component)
            IsRestored = True
            Erg = True
            Provider.OnRestoredComponent(Args)
        End If
        Return Erg
    End Function

    Public Function DoLayoutSave(ByVal IsAutoSave As Boolean) As Boolean
        Return DoLayoutSave(False, True, IsAutoSave)
    End Function

    ''' <summary>
    ''' An auto save gives False without writing unless the layout changed; a manual save writes
    ''' whenever AutoLayout.IsUsed is set. The result is True only if a blob was handed to the
    ''' database helper.
    ''' </summary>
    Private Function DoLayoutSave(ByVal IsSavedWithSubItems As Boolean, ByVal IsSavedEnd As Boolean, ByVal IsAutoSave As Boolean) As Boolean
        If IsAutoSave Then If Not IsLayoutChanged Then Return False
        Dim Erg As Boolean = False
        If AutoLayout.IsUsed Then
            Dim oLayout As Infos.PropsToSave = TypeToUse.CreateInstancePropsToSave
            oLayout.ComponentFrom(Me, Component)
            Dim Blob As Byte() = FktBlob.ObjectToBlob(oLayout, GlobalSettings.PackLayoutBlobs)
            Erg = BlobSave(Me, Blob)
        End If
        Return Erg
    End Function

    Public Function DoLayoutDelete() As Boolean
        Return BlobDelete(Me)
    End Function

    Public Sub DoLayoutItemInfo()
        GlobalSettings.DatabaseHelper.DoInfo(Me)
    End Sub

    ''' <summary>
    ''' Nothing when the helper reports no database, which DoRestore treats like a missing layout.
    ''' </summary>
    Private Function BlobLoad(ByVal Item As cUseComponent) As Byte()
        Dim Erg As Byte() = Nothing
        If GlobalSettings.DatabaseHelper.HasDatabase(Item) Then
            Erg = GlobalSettings.DatabaseHelper.LoadLayoutBlobToDb(Item, Item.KeyReal)
        End If
        Return Erg
    End Function

    ''' <summary>
    ''' The result is HasDatabase itself, because SaveLayoutBlobToDb reports no outcome.
    ''' </summary>
    Private Function BlobSave(ByVal Item As cUseComponent, ByVal Blob As Byte()) As Boolean
        Dim Erg As Boolean = GlobalSettings.DatabaseHelper.HasDatabase(Item)
        If Erg Then GlobalSettings.DatabaseHelper.SaveLayoutBlobToDb(Item, Item.KeyReal, Blob)
        Return Erg
    End Function

    ''' <summary>
    ''' True only when a database exists and the helper reports that a blob was removed.
    ''' </summary>
    Private Function BlobDelete(ByVal Item As cUseComponent) As Boolean
        Dim Erg As Boolean = GlobalSettings.DatabaseHelper.HasDatabase(Item)
        If Erg Then Erg = GlobalSettings.DatabaseHelper.DeleteLayoutBlobInDb(Me, KeyReal)
        Return Erg
    End Function

#Region "Starten"

    ''' <summary>
    ''' Restores once, then clears the dirty flag so the restore's own changes are not saved back.
    ''' The handler is removed so a recreated handle does not restore again; after a successful
    ''' restore, an early exit skips that step.
    ''' </summary>
    Private Sub Eh_Control_HandleCreated(ByVal sender As Object, ByVal e As EventArgs)
        IsHandleCreated = True
        If IsRestored Then Exit Sub
        DoLayoutRestore()
        IsLayoutChanged = False
        Dim Ctrl As Control = TryCast(sender, Control)
        If Not Ctrl Is Nothing Then RemoveHandler Ctrl.HandleCreated, AddressOf Eh_Control_HandleCreated
    End Sub

    ''' <summary>
    ''' Auto-save path: nothing is written unless IsLayoutChanged is set.
    ''' </summary>
    Private Sub Eh_ControlHandleDestroyed(ByVal sender As Object, ByVal e As EventArgs)
        DoLayoutSave(True)
    End Sub

#End Region

    ''' <summary>
    ''' Replaces every "[Caption]" with AutoLayout.Caption, so "Layout laden [Caption]" with Caption
    ''' "Kunden" becomes "Layout laden Kunden".
    ''' </summary>
    Public Function GetReplacecCaptionText(ByVal Text As String) As String
        Return Text.Replace("[Caption]", AutoLayout.Caption)
    End Function

    ''' <summary>
    ''' Passes DoLayoutSave with False to TrySub1, so this manual save writes even when nothing was
    ''' changed.
    ''' </summary>
    Public Sub DoClickSave(ByVal Sender As Object, ByVal e As EventArgs)
        TrySub1(Of Boolean)(GetControlVonComponent, AddressOf DoLayoutSave, False, True, Nothing)
    End Sub
    Public Sub DoClickDelete(ByVal Sender As Object, ByVal e As EventArgs)
        TrySub(GetControlVonComponent, AddressOf DoLayoutDelete, True, Nothing)
    End Sub
    Public Sub DoClickLoad(ByVal Sender As Object, ByVal e As EventArgs)
        TrySub(GetControlVonComponent, AddressOf DoRestore, True, Nothing)
    End Sub
    Public Sub DoClickInfo(ByVal Sender As Object, ByVal e As EventArgs)
        TrySub(GetControlVonComponent, AddressOf DoLayoutItemInfo, True, Nothing)
    End Sub

    ''' <summary>
    ''' The component itself if it is a control, else its Container when that is a Control, else
    ''' Nothing.
    ''' </summary>
    Private Function GetControlVonComponent() As Control
        If Component.IsControl Then
            Return CType(Component, Control)
        Else
            Return TryCast(Component.Container, Control)
        End If
    End Function

End Class
End Namespace
