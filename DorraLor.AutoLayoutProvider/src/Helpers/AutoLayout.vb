Imports System.ComponentModel

Namespace Helpers
''' <summary>
''' The layout settings of one component, given to it through AutoLayoutProvider's AutoLayout
''' extender property (designer: SetAutoLayout(component, New AutoLayout(...))).
''' Constructor arguments in the designer's order: Key, Use, ModeKeyReal, Caption,
''' SaveOnHandleDestroyed, SaveWithSubItems (False in every designer call; not used).
''' </summary>
Public Class AutoLayout

    ''' <summary>
    ''' Base of the storage key. Empty: the control's Name (else the type name) is used.
    ''' </summary>
    Public Property Key As String = ""
    ''' <summary>
    ''' Only components with Use set are taken into the provider's tree (loaded and saved).
    ''' </summary>
    Public Property Use As Boolean = True
    ''' <summary>
    ''' How cUseComponent.KeyReal builds the storage key from Key.
    ''' </summary>
    Public Property ModeKeyReal As En.ModeKeyRealEnum = En.ModeKeyRealEnum.Key
    ''' <summary>
    ''' Replaces "[Caption]" in the menu and message texts.
    ''' </summary>
    Public Property Caption As String = ""
    ''' <summary>
    ''' Saves the layout (if changed) when the control's handle is destroyed.
    ''' </summary>
    Public Property SaveOnHandleDestroyed As Boolean = True
    ''' <summary>
    ''' Appended to the storage key (see cUseComponent.KeyReal).
    ''' </summary>
    Public Property Zusatz As String = ""
    ''' <summary>
    ''' Free text shown by the layout info.
    ''' </summary>
    Public Property ConnectionInfo As String = ""

    Public ReadOnly Property IsUsed As Boolean
        Get
            Return Use
        End Get
    End Property

    Public Sub New()
    End Sub

    Public Sub New(ByVal Key As String)
        Me.Key = Key
    End Sub

    Public Sub New(ByVal Key As String, ByVal Use As Boolean)
        Me.New(Key)
        Me.Use = Use
    End Sub

    Public Sub New(ByVal Key As String, ByVal Use As Boolean, ByVal ModeKeyReal As En.ModeKeyRealEnum, ByVal Caption As String, ByVal SaveOnHandleDestroyed As Boolean, Optional ByVal SaveWithSubItems As Boolean = False)
        Me.New(Key, Use)
        Me.ModeKeyReal = ModeKeyReal
        Me.Caption = Caption
        Me.SaveOnHandleDestroyed = SaveOnHandleDestroyed
    End Sub

    ''' <summary>
    ''' Standard for a component that has no entry yet: its name as Key.
    ''' </summary>
    Public Sub SetStandard(ByVal Component As Component)
        If TypeOf Component Is Control Then
            Key = CType(Component, Control).Name
        ElseIf Component.Site IsNot Nothing Then
            Key = Component.Site.Name
        End If
    End Sub

End Class
End Namespace
