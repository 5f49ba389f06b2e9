' Builds, for one type, a reflected list of column descriptors from its properties. The
' constructor copies the class attributes and creates a TableInfo. It then tests each property
' against the shared CheckPropertyUseForColumnInfo hook, the shared ModeUsePropertiesToFindInType
' setting and the ColumnNamesNeverUse list, raising ColumnInfoAdded for each column it keeps. Next
' it sorts the columns by visible position, gathers the grid-view sort columns ordered by sort
' index, and raises TypeAdded last. The name dictionary, the display-order list and the layout
' group tree are built lazily from the finished list, and the events and settings are shared, so
' handlers and settings must be in place before a type is constructed.
Imports DorraLor.Attr.Daten
Imports DorraLor.Extensions

Namespace Helpers
  Public Class CheckPropertyUseForColumnInfoEventArgs
    Inherits EventArgs

    Public ReadOnly Property Type As Type
    Public ReadOnly Property PropertyInfo As Reflection.PropertyInfo
    ''' <summary>
    ''' A handler that leaves the default defers to the constructor's own getter and attribute
    ''' checks; Use accepts the property even without a public getter, but ColumnNamesNeverUse still
    ''' applies afterwards.
    ''' </summary>
    Public Property ModeUse As ModeUseEnum = ModeUseEnum.UseLautAttributes
    Sub New(Type As Type, PropertyInfo As Reflection.PropertyInfo)
      _Type = Type
      _PropertyInfo = PropertyInfo
    End Sub


    Enum ModeUseEnum
      Use
      NotUse
      UseLautAttributes
    End Enum
  End Class


  Public Class TypeColumnInfos
    ''' <summary>
    ''' Shared across all instances and matched ignoring case, so "IsDeleted" is excluded just like
    ''' "isdeleted", even when a handler answered Use; changes only affect types constructed later.
    ''' </summary>
    Public Shared Property ColumnNamesNeverUse As List(Of String) = New List(Of String)({"this", "session", "classinfo", "loading", "isloading", "isdeleted", "OptimisticLockField", "GCRecord"})

#Region "Added Types"

    Class ColumnInfoAddedEventArgs
      Inherits TypeAddedAddedEventArgs
      Public ReadOnly Property ColumnInfo As ColumnInfo
      Friend Sub New(Type As Type, ColumnInfo As ColumnInfo)
        MyBase.New(Type)
        _ColumnInfo = ColumnInfo
      End Sub
    End Class


    Class TypeAddedAddedEventArgs
      Inherits EventArgs
      Public ReadOnly Property Type As Type
      Friend Sub New(Type As Type)
        _Type = Type
      End Sub
    End Class

    Public Shared Event CheckPropertyUseForColumnInfo As EventHandler(Of CheckPropertyUseForColumnInfoEventArgs)
    Public Shared Event ColumnInfoAdded As EventHandler(Of ColumnInfoAddedEventArgs)


    Public Shared Event TypeAdded As EventHandler(Of TypeAddedAddedEventArgs)

    Private Sub OnTypeAddedAdded(Sender As TypeColumnInfos, Type As Type)
      Dim e As New TypeAddedAddedEventArgs(Type)
      RaiseEvent TypeAdded(Sender, e)
    End Sub


    Private Sub OnColumnInfoAdded(Sender As TypeColumnInfos, Type As Type, ColumnInfo As ColumnInfo)
      Dim e As New ColumnInfoAddedEventArgs(Type, ColumnInfo)
      RaiseEvent ColumnInfoAdded(Sender, e)
    End Sub

    Enum ModeUseProperties
      All
      ColumnInfoAttribute
    End Enum


    ''' <summary>
    ''' All accepts every property with a public getter; ColumnInfoAttribute additionally requires
    ''' one of the attribute types in ColumnInfo.AttributTypesToUseProperty.
    ''' </summary>
    Public Shared Property ModeUsePropertiesToFindInType As ModeUseProperties = ModeUseProperties.ColumnInfoAttribute

    Public Property Type As Type

    Public Property ColumnInfoLst As New ColumnInfoList
    Private _ColumnInfoLstSortedByDisplayOrder As ColumnInfoList
    ''' <summary>
    ''' Built once on first read and not refreshed when ColumnInfoLst changes; assigning Nothing
    ''' forces a rebuild. OrderBy is stable, so columns with equal display order keep their
    ''' visible-position order.
    ''' </summary>
    Public Property ColumnInfoLstSortedByDisplayOrder As ColumnInfoList
      Get
        If _ColumnInfoLstSortedByDisplayOrder Is Nothing Then
          Dim s = ColumnInfoLst.OrderBy(Function(x) x.Display.GetOrder().GetValue()).Select(Function(x) x)
          _ColumnInfoLstSortedByDisplayOrder = New ColumnInfoList
          _ColumnInfoLstSortedByDisplayOrder.AddRange(s)
        End If
        Return _ColumnInfoLstSortedByDisplayOrder
      End Get
      Set
        _ColumnInfoLstSortedByDisplayOrder = Value
      End Set
    End Property

    Private _ColumnInfoDic As SortedDictionary(Of String, ColumnInfo)

    ''' <summary>
    ''' Keyed by property name; Add throws if two columns share a name, and columns added after the
    ''' first read are missing.
    ''' </summary>
    Public ReadOnly Property ColumnInfoDic() As SortedDictionary(Of String, ColumnInfo)
      Get
        If _ColumnInfoDic Is Nothing Then
          _ColumnInfoDic = New SortedDictionary(Of String, ColumnInfo)
          ColumnInfoLst.ForEachOf(Sub(x) _ColumnInfoDic.Add(x.PropertyInfo.Name, x))
        End If
        Return _ColumnInfoDic
      End Get
    End Property


    Private _LayoutGroupTreeInfo As LayoutGroupTree
    ''' <summary>
    ''' Created on first access from the current ClassAttributes and ColumnInfoLst.
    ''' </summary>
    Public ReadOnly Property LayoutGroupTreeInfo As LayoutGroupTree
      Get
        If _LayoutGroupTreeInfo Is Nothing Then
          _LayoutGroupTreeInfo = New LayoutGroupTree(Me)
        End If
        Return _LayoutGroupTreeInfo
      End Get
    End Property


    ''' <summary>
    ''' The list itself holds the root groups; AllItems holds every node of the tree.
    ''' </summary>
    Class LayoutGroupTree
      Inherits CreateITreeHelper(Of String, LayoutGroupAttribute).TreeItemLst
      Public ReadOnly Property AllItems As CreateITreeHelper(Of String, LayoutGroupAttribute).TreeItemLst
      Private Sub New()
      End Sub

      Public Sub New(TypeColumnInfos As TypeColumnInfos)

        Dim Groups As UniqueLayoutGroupLst = GetAllGroups(TypeColumnInfos)
        Dim s As CreateITreeHelper(Of String, LayoutGroupAttribute).TreeItemLst = CreateITreeHelper(Of String, LayoutGroupAttribute).GetTreeRootList(Groups)
        AddRange(s)
        _AllItems = GetAllItems()
      End Sub

      Private Function GetAllItems() As CreateITreeHelper(Of String, LayoutGroupAttribute).TreeItemLst
        Dim AllItems As New CreateITreeHelper(Of String, LayoutGroupAttribute).TreeItemLst
        AddToList(AllItems, Me)
        Return AllItems
      End Function

      ''' <summary>
      ''' Appends a whole level before descending into each item, so for roots A and B where A has
      ''' child A1, the result is A, B, A1, then B's descendants.
      ''' </summary>
      Private Sub AddToList(ZielList As CreateITreeHelper(Of String, LayoutGroupAttribute).TreeItemLst, ListToAdd As CreateITreeHelper(Of String, LayoutGroupAttribute).TreeItemLst)
        ZielList.AddRange(ListToAdd)
        For Each item As CreateITreeHelper(Of String, LayoutGroupAttribute).TreeItem In ListToAdd
          AddToList(ZielList, item.SubItems)
        Next
      End Sub


      ''' <summary>
      ''' A group name can arrive several times, once per attribute naming it; any merging of
      ''' repeats is left to UniqueLayoutGroupLst.Add.
      ''' </summary>
      Private Function GetAllGroups(TypeColumnInfos As TypeColumnInfos) As UniqueLayoutGroupLst
        Dim Result As New UniqueLayoutGroupLst
        Dim GroupsAttributes As List(Of LayoutGroupAttribute) = TypeColumnInfos.ClassAttributes.FindAllOfT(Of LayoutGroupAttribute)(False)
        For Each GroupAttribute In GroupsAttributes
          Result.Add(GroupAttribute)
        Next

        For Each ColumnInfo In TypeColumnInfos.ColumnInfoLst
          Dim DisplayAttributes As List(Of ComponentModel.DataAnnotations.DisplayAttribute) = ColumnInfo.AllAttributes.FindAllOfT(Of ComponentModel.DataAnnotations.DisplayAttribute)(False)
          For Each DisplayAttribute As ComponentModel.DataAnnotations.DisplayAttribute In DisplayAttributes
            ' In Visual Basic, Nothing compares equal to "", so a missing GroupName is skipped as
            ' well.
            If DisplayAttribute.GroupName <> "" Then
              Dim GroupAttribute As New LayoutGroupAttribute(DisplayAttribute.GroupName)
              Result.Add(GroupAttribute)
            End If
          Next
        Next

        Return Result
      End Function


    End Class
#End Region

    Public ReadOnly Property ClassAttributes As New List(Of Attribute)
    Public Property TableInfo As TableInfo
    Private Sub New()
    End Sub

    Public Sub New(Type As Type)
      Me.Type = Type
      ' True includes attributes inherited from base types.
      For Each ClassAttribute In Type.GetCustomAttributes(True)
        ClassAttributes.Add(ClassAttribute)
      Next
      TableInfo = New TableInfo(Type)
      Dim PropertyInfos As Reflection.PropertyInfo() = Type.GetProperties()
      For Each PI In PropertyInfos
        Dim UsePI As Boolean = False
        Dim e As New CheckPropertyUseForColumnInfoEventArgs(Type, PI)
        ' The hook sees every property before any filtering and, being shared, applies to every
        ' type constructed.
        RaiseEvent CheckPropertyUseForColumnInfo(Me, e)
        Select Case e.ModeUse
          Case CheckPropertyUseForColumnInfoEventArgs.ModeUseEnum.NotUse
            UsePI = False
          Case CheckPropertyUseForColumnInfoEventArgs.ModeUseEnum.Use
            UsePI = True
          Case Else
            Dim GetMethod As Reflection.MethodInfo = PI.GetGetMethod
            ' Without a public getter the property stays unused.
            If GetMethod Is Nothing OrElse Not GetMethod.IsPublic Then

            Else
              Select Case ModeUsePropertiesToFindInType
                Case ModeUseProperties.All
                  UsePI = True
                Case ModeUseProperties.ColumnInfoAttribute
                  ' The first attribute type found on the property is enough.
                  For Each Item In ColumnInfo.AttributTypesToUseProperty
                    Dim Att As Attribute = PI.GetFirstCustomAttribute(Item, True)
                    If Att IsNot Nothing Then
                      UsePI = True
                      Exit For
                    End If
                  Next
              End Select
            End If

        End Select

        If UsePI Then
          If Not ColumnNamesNeverUse.Contains(PI.Name, StringComparison.OrdinalIgnoreCase) Then
            Dim NewColumnInfo As New ColumnInfo(PI)
            ColumnInfoLst.Add(NewColumnInfo)
            OnColumnInfoAdded(Me, Type, NewColumnInfo)
          End If

        End If
      Next
      ' Later views such as ColumnInfoLstSortedByDisplayOrder and GridViewSortColumns start from
      ' this visible-position order.
      ColumnInfoLst.SortItems(Function(x) x.GridColumnInfo.VisiblePositionReal)
      For Each ColumnInfo In ColumnInfoLst
        Dim SortInfo = ColumnInfo.GridColumnInfo.GridColumnSortInfo
        If SortInfo.IsSortedColumn And SortInfo.SortTargetMode = En.SortTargetMode.GridView Then
          GridViewSortColumns.Add(ColumnInfo)
        End If
      Next
      ' ToArray materializes the ordering before Clear, because OrderBy is lazy over this same
      ' list and would yield nothing once it is cleared.
      Dim Sorted = GridViewSortColumns.OrderBy(Function(x) x.GridColumnInfo.GridColumnSortInfo.SortIndex).ToArray()
      GridViewSortColumns.Clear()
      GridViewSortColumns.AddRange(Sorted)
      ' Raised only after columns and sort columns are complete, so handlers see the finished
      ' object.
      OnTypeAddedAdded(Me, Type)
    End Sub

    ''' <summary>
    ''' The initializer runs before the constructor body, so the list exists when the constructor
    ''' fills it despite being declared below it.
    ''' </summary>
    Public Property GridViewSortColumns As ColumnInfoList = New ColumnInfoList()

    Public Overrides Function ToString() As String
      ' For example "Customer (5 Spalten)"; a missing Type gives an empty name.
      Return String.Format("{0} ({1} Spalten)", Type?.Name, ColumnInfoLst.Count)
    End Function
  End Class

End Namespace
