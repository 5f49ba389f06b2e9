' Repeatable class-level attribute that defines a named layout group and also serves as a tree
' item through ITreeItem(Of String). Key holds the group name, ParentKey links the group to its
' parent group, and SortInParent orders it among its siblings.
Imports DorraLor.Interfaces

Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Class, Inherited:=True, AllowMultiple:=True)> _
Public Class LayoutGroupAttribute
    Inherits Attribute
    Implements ITreeItem(Of String)

    Public Sub New(ByVal GroupName As String)
        Me.Key = GroupName
    End Sub
    Public Property Key As String Implements ITreeItem(Of String).Key
    Public Property ParentKey As String Implements ITreeItem(Of String).ParentKey
    Public Property SortInParent As Integer Implements ITreeItem(Of String).SortInParent
    ''' <summary> The group's name (the Key given to the constructor) </summary>
    Public ReadOnly Property GroupName As String
        Get
            Return Key
        End Get
    End Property

    Private _Caption As String
    ''' <summary> If not set-> Name is used </summary>
    Public Property Caption As String
        Get
            ' An unset (Nothing) or empty caption falls back to Key, so a group created with
            ' New("Main") reports the caption "Main".
            If _Caption = "" Then
                Return Key
            End If
            Return _Caption
        End Get
        Set(ByVal Value As String)
            _Caption = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return $"{Key}: Sort={SortInParent}, Par={ParentKey}"
    End Function
End Class
End Namespace
