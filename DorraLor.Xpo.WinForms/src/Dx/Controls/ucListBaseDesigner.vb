' Adds Visual Studio designer smart-tag support for ucListBase. The designer builds its action
' list collection on first request and keeps it. The collection holds one action list that adds
' two master-row settings to the base editable-row items. Those settings read and write the
' designed control directly, so a smart-tag edit changes the control itself.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design

Namespace Dx.Controls

    <System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, Name:="FullTrust")>
    Public Class ucListBaseDesigner
        Inherits System.Windows.Forms.Design.ControlDesigner

        ''' <summary>
        ''' Stays Nothing until ActionLists is first read, and is then cached so every later read
        ''' returns the same collection.
        ''' </summary>
        Private _actionLists As DesignerActionListCollection = Nothing

        Public Overrides ReadOnly Property ActionLists() As DesignerActionListCollection
            Get
                If _actionLists Is Nothing Then
                    _actionLists = New DesignerActionListCollection()

                    ' Me.Component is the control being designed, and the action list casts it to
                    ' ucListBase, so this designer only works on that type.
                    _actionLists.Add(New ucListBaseActionList(Me.Component))
                End If

                Return _actionLists
            End Get
        End Property
    End Class

    Public Class ucListBaseActionList
        Inherits ControlWithEditableRowActionList

        Private MyControl As ucListBase = Nothing
        Private designerActionUISvc As DesignerActionUIService = Nothing

        Public Sub New(component As IComponent)
            MyBase.New(component)
            ' DirectCast throws if the component is not a ucListBase.
            MyControl = DirectCast(component, ucListBase)
            designerActionUISvc = CType(GetService(GetType(DesignerActionUIService)), DesignerActionUIService)
        End Sub

        Public Overrides Function GetSortedActionItems() As DesignerActionItemCollection
            ' The base items come first, and the two master-row items are added after them under
            ' CatMasterRow. Each name string must match a property on this class, because the
            ' designer looks up the property by that name.
            Dim c = MyBase.GetSortedActionItems()
            c.Add(New DesignerActionPropertyItem("MasterFilterMode", "MasterFilterMode", CatMasterRow, GetDescription("MasterFilterMode")))
            c.Add(New DesignerActionPropertyItem("MasterKeyFieldname", "MasterKeyFieldname", CatMasterRow, GetDescription("MasterKeyFieldname")))
            Return c
        End Function

        Public Property MasterFilterMode() As ucListBase.MasterFilterModeEnum
            Get
                Return MyControl.MasterFilterMode
            End Get
            Set(value As ucListBase.MasterFilterModeEnum)
                MyControl.MasterFilterMode = value
            End Set
        End Property

        Public Property MasterKeyFieldname() As String
            Get
                Return MyControl.MasterKeyFieldname
            End Get
            Set(value As String)
                MyControl.MasterKeyFieldname = value
            End Set
        End Property
    End Class

End Namespace
