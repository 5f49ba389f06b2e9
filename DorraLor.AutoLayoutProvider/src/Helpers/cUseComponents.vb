' Holds the wrappers for all the components a provider manages. BuildTreeInItems creates a
' type-specific wrapper for each dictionary entry whose AutoLayout.Use is set, then initialises
' it. DoLayoutRestore and DoLayoutSave run over every wrapper and return only the components that
' succeeded.
Imports DorraLor.Lists
Imports System.ComponentModel

Namespace Helpers
Public Class cUseComponents
    Inherits cUseComponentscUnique

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Baum aus Items füllen
    ''' </summary>
    Public Sub BuildTreeInItems(ByVal Provider As AutoLayoutProvider)
        ' Init runs right after the wrapper is added, so it is already in the list when its first
        ' restore starts.
        For Each Entry In Provider.InnerDictionary
            Dim Component As Component = Entry.Key
            Dim AutoLayout As AutoLayout = Entry.Value
            If AutoLayout.Use Then
                Dim AddedItem = AddNode(Provider, Component, AutoLayout)
                AddedItem.Init()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Neuen Unterknoten anlegen
    ''' </summary>
    ''' <param name="Component">Node in dem eingefügt werden soll</param>
    ''' <param name="AutoLayout">Einzufügender Node</param>
    Private Function AddNode(ByVal Provider As AutoLayoutProvider, ByVal Component As Component, ByVal AutoLayout As AutoLayout) As cUseComponent
        ' The wrapper class comes from the component's runtime type; InitObjects runs before Add,
        ' so the list never holds a half-filled wrapper.
        Dim Erg As cUseComponent = GlobalSettings.TypesToUse.ItemByTypeComponente(Component.GetType).GetUseComponent
        Erg.InitObjects(Provider, Component, AutoLayout)
        Add(Erg)
        Return Erg
    End Function

    ''' <summary>
    ''' Linear search by reference identity; gives Nothing when the component has no wrapper.
    ''' </summary>
    Default Public ReadOnly Property ItemByComponent(ByVal Component As System.ComponentModel.Component) As cUseComponent
        Get
            For Each UseComponent In Me
                If UseComponent.Component Is Component Then Return UseComponent
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Items that are unused, lack a handle, have no stored layout or throw are left out of the
    ''' result.
    ''' </summary>
    Public Function DoLayoutRestore() As Component()
        Dim Erg As New List(Of Component)
        For Each UseComponent In Me
            If UseComponent.DoLayoutRestore Then
                Erg.Add(UseComponent.Component)
            End If
        Next
        Return Erg.ToArray
    End Function

    Public Function DoLayoutSave() As Component()
        Dim Erg As New List(Of Component)
        For Each UseComponent In Me
            ' False makes this a manual save, so every used item is written whether or not it
            ' changed.
            If UseComponent.DoLayoutSave(False) Then
                Erg.Add(UseComponent.Component)
            End If
        Next
        Return Erg.ToArray
    End Function

End Class
End Namespace
