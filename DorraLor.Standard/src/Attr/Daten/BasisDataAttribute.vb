' Class attribute carrying grouping, image, tooltip and display-mode settings, and ordering
' instances by SortInfoInGroup first and GroupName second. The IComparer and IComparable
' implementations use the same two-key order, so sorting with either gives the same result.
Namespace Attr.Daten
<AttributeUsage(AttributeTargets.Class, AllowMultiple:=False)> Public Class BasisDataAttribute
    Inherits System.Attribute
    Implements System.Collections.Generic.IComparer(Of BasisDataAttribute), IComparable(Of BasisDataAttribute)

    Public Enum ModeEnum
        List
        ListAndEditor
        TypeInstanz
        Manual
        ''' <summary>
        ''' ListEdit and ItemType reuse the values of ListAndEditor and TypeInstanz, so each pair
        ''' compares equal.
        ''' </summary>
        ListEdit = ListAndEditor
        ItemType = TypeInstanz
        Administrator
        TabOnly
    End Enum

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property GroupName As String = ""
    Public Property ImageName As String = ""
    Public Property Image As Object = Nothing
    Public Property SortInfoInGroup As String = ""
    Public Property ToolTip As String = ""

    Public Property Mode As ModeEnum = ModeEnum.ListAndEditor

    Public Function Compare(x As BasisDataAttribute, y As BasisDataAttribute) As Integer Implements IComparer(Of BasisDataAttribute).Compare
        ' SortInfoInGroup decides first, so for example SortInfoInGroup "a" with group "Z" sorts
        ' before "b" with group "A".
        Dim c As Integer = x.SortInfoInGroup.CompareTo(y.SortInfoInGroup)
        If c = 0 Then c = x.GroupName.CompareTo(y.GroupName)
        Return c
    End Function

    Public Overrides Function ToString() As String
        Return String.Format("G='{0}', S='{1}'", GroupName, SortInfoInGroup)
    End Function

    Public Function CompareTo(other As BasisDataAttribute) As Integer Implements IComparable(Of BasisDataAttribute).CompareTo
        Dim c As Integer = SortInfoInGroup.CompareTo(other.SortInfoInGroup)
        If c = 0 Then c = GroupName.CompareTo(other.GroupName)
        Return c
    End Function
End Class
End Namespace
