' Supplies the design-time smart-tag panel for ControlWithEditableRow. The designer builds its
' action list collection once, holding one ControlWithEditableRowActionList bound to the designed
' component. That list publishes three header items and three property items. The panel reads and
' writes the listed properties through this list's own properties, which pass each value straight
' through to the control.
Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Repository
Imports DorraLor.Xpo.TypeConverter
Imports System.Security.Permissions

Namespace Dx.Controls

<PermissionSet(SecurityAction.Demand, Name:="FullTrust")>
Public Class ControlWithEditableRowDesigner
    Inherits Windows.Forms.Design.ControlDesigner

    ''' <summary>
    ''' Stays Nothing until ActionLists is first read, then holds the same collection for the life
    ''' of this designer.
    ''' </summary>
    Private _actionLists As DesignerActionListCollection = Nothing

    Public Overrides ReadOnly Property ActionLists() As DesignerActionListCollection
        Get

            ' Built lazily so repeated panel refreshes reuse one action list instead of creating a
            ' new one each time.
            If _actionLists Is Nothing Then

                _actionLists = New DesignerActionListCollection

                _actionLists.Add(New ControlWithEditableRowActionList(Me.Component))
            End If

            Return _actionLists
        End Get
    End Property

End Class

Public Class ControlWithEditableRowActionList
    Inherits DesignerActionList

    ''' <summary>
    ''' Set once in the constructor; every property below reads and writes through it.
    ''' </summary>
    Private MyControl As ControlWithEditableRow = Nothing
    Private designerActionUISvc As DesignerActionUIService = Nothing
    ''' <summary>
    ''' An item is grouped under the header with an equal category string, so header and property
    ''' items must use these same values.
    ''' </summary>
    Protected CatRow As String = "Row"
    Protected CatMasterRow As String = "MasterRow"
    Protected CatSonst As String = "Sonstiges"


    Public Sub New(ByVal component As IComponent)
        MyBase.New(component)

        ' CType throws InvalidCastException if this list is created for any other component type.
        MyControl = CType(component, ControlWithEditableRow)

        designerActionUISvc = CType(GetService(GetType(DesignerActionUIService)), DesignerActionUIService)

    End Sub

    Public Overrides Function GetSortedActionItems() As System.ComponentModel.Design.DesignerActionItemCollection
        Dim items As New DesignerActionItemCollection()

        items.Add(New DesignerActionHeaderItem("Datentyp", CatRow))
        ' The first argument must name a public property of this action list, because the panel
        ' binds to it by name.
        items.Add(New DesignerActionPropertyItem("RowTypeName", "RowTypeName", CatRow, GetDescription("RowTypeName")))
        items.Add(New DesignerActionHeaderItem("Master-Datentyp", CatMasterRow))
        items.Add(New DesignerActionPropertyItem("MasterRowTypeName", "MasterRowTypeName", CatMasterRow, GetDescription("MasterRowTypeName")))
        items.Add(New DesignerActionHeaderItem("Sonstiges", CatSonst))
        items.Add(New DesignerActionPropertyItem("LayoutSaveZusatz", "LayoutSaveZusatz", CatSonst, GetDescription("LayoutSaveZusatz")))
        Return items
    End Function

    Protected Function GetDescription(ByVal PropName As String) As String

        ' Looks up text for the control's property of the same name through FktAttributes, and the
        ' panel shows it as the item's description.
        Return FktAttributes.GetPropertyDescription(MyControl, PropName, "")

    End Function


    ''' <summary>
    ''' This converter governs how the panel edits the type-name string.
    ''' </summary>
    <TypeConverterAttribute(GetType(InheritedTypeNameRsXpObjectConverter))>
    Public Property RowTypeName() As String

        Get
            Return MyControl.RowTypeName
        End Get
        Set(ByVal Wert As String)
            MyControl.RowTypeName = Wert
        End Set
    End Property


    <TypeConverterAttribute(GetType(InheritedTypeNameRsXpObjectConverter))>
    Public Property MasterRowTypeName() As String

        Get
            Return MyControl.MasterRowTypeName
        End Get
        Set(ByVal Wert As String)
            MyControl.MasterRowTypeName = Wert
        End Set
    End Property

    Public Property LayoutSaveZusatz() As String

        Get
            Return MyControl.LayoutSaveZusatz
        End Get
        Set(ByVal Wert As String)
            MyControl.LayoutSaveZusatz = Wert
        End Set
    End Property

End Class

End Namespace
