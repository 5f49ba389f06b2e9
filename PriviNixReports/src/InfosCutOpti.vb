' Settings bundle for a package image that DevExpress serializes with a report layout and the
' WinForms designer persists by content. ExpandableObjectConverter lets a property grid open it as
' a nested node.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Serializing
Imports galdaTix
Imports galdaTix.Base

<Serializable>
<TypeConverter(GetType(ExpandableObjectConverter))>
Public Class InfosCutOpti

    <Description("Name (wird nicht ausgewertet")>
    <XtraSerializableProperty()>
    <DefaultValue("")>
    Public Property Name As String

    ''' <summary>
    ''' Collections are created with the instance, so they are not Nothing unless replaced;
    ''' Appearances and DrawInfos serialize as simple collections, Tags as a full collection.
    ''' </summary>
    <XtraSerializableProperty(XtraSerializationVisibility.SimpleCollection)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public Property Appearances As New Appearances

    <XtraSerializableProperty(XtraSerializationVisibility.SimpleCollection)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public Property DrawInfos As New DrawInfos

    <XtraSerializableProperty(XtraSerializationVisibility.Collection)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public Property Tags As New NameTextList
End Class
