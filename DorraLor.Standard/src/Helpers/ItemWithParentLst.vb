' Provides a serializable base for records that hold their own key and their parent's key, plus a
' list type for such records. The list type only adds a ToString that delegates to a list helper
' from the extensions.
Option Strict On
Option Explicit On

Imports DorraLor.Extensions

Namespace Helpers
<Serializable()> _
Public Class ItemWithParentLst(Of tKey)
    Inherits List(Of ItemWithParent(Of tKey))

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
#Region "Lifecycle"
    '-------------------------------------------------------------------------
    Public Sub New()
    End Sub
#End Region

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
#Region "Procedures"
    '-------------------------------------------------------------------------
    Public Overrides Function ToString() As String
        Return ExtensionsIList.ToStringLst(Me)
    End Function
#End Region
End Class

''' <summary>
''' This must be inherited, so each concrete record type adds its own data to the two keys.
''' </summary>
<Serializable()> _
Public MustInherit Class ItemWithParent(Of tKey)
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
#Region "Properties"
    Public Property Key() As tKey
    Public Property ParentKey() As tKey
#End Region

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
#Region "Procedures"
    '-------------------------------------------------------------------------
    Public Overrides Function ToString() As String
        ' A key that is not set shows as empty; for example, Key 5 with ParentKey 2 gives "5/2".
        Return String.Format("{0}/{1}", Key, ParentKey)
    End Function
#End Region
End Class
End Namespace
