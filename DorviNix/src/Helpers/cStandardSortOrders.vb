' Settings objects meant for a property grid. cStandardSortOrders holds three label sort lists
' plus a sort-dimension choice. cSortOrders is an observable list of cSortOrder entries, each a
' property name and a direction. CsvInfo holds the CSV separator, encoding name and quoting flag.
' Setters pass the field, the new value and the property name to the base class's SetValue. Every
' class is Serializable and expandable in the grid.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Collections.ObjectModel
Imports DorraLor.En

Namespace Helpers
<Serializable>
<TypeConverter(GetType(ComponentModel.ExpandableObjectConverter))>
Public Class cStandardSortOrders
    Inherits DorraLor.Helpers.PropertyChangedBase

    Private _SortsZuschnitteDim2 As cSortOrders
    <NotifyParentProperty(True)>
    <RefreshProperties(ComponentModel.RefreshProperties.All)>
    <DisplayName("Etiketten-Platten")>
    <Description("die Sortierfolge für Etiketten bei Platten- und gemischter Optimierung")>
    Public Property SortsZuschnitteDim2 As cSortOrders
        Get
            ' Created lazily, so this getter never returns Nothing, even when the field was left
            ' empty or set to Nothing.
            If _SortsZuschnitteDim2 Is Nothing Then _SortsZuschnitteDim2 = New cSortOrders
            Return _SortsZuschnitteDim2
        End Get
        Set(ByVal value As cSortOrders)
            SetValue(_SortsZuschnitteDim2, value, NameOf(SortsZuschnitteDim2))
        End Set
    End Property

    Private _SortsZuschnitteDim1 As cSortOrders
    <NotifyParentProperty(True)>
    <RefreshProperties(ComponentModel.RefreshProperties.All)>
    <DisplayName("Etiketten-Stangen")>
    <Description("die Sortierfolge für Etiketten bei (nur) Stangenoptimierung")>
    Public Property SortsZuschnitteDim1 As cSortOrders
        Get
            ' Lazily created in the same way as SortsZuschnitteDim2.
            If _SortsZuschnitteDim1 Is Nothing Then _SortsZuschnitteDim1 = New cSortOrders
            Return _SortsZuschnitteDim1
        End Get
        Set(ByVal value As cSortOrders)
            SetValue(_SortsZuschnitteDim1, value, NameOf(SortsZuschnitteDim1))
        End Set
    End Property

    Private _SortsReste As cSortOrders
    <NotifyParentProperty(True)>
    <RefreshProperties(ComponentModel.RefreshProperties.All)>
    <DisplayName("Etiketten-Reste")>
    <Description("die Sortierfolge für Etiketten bei Resten")>
    Public Property SortsReste As cSortOrders
        Get
            ' Lazily created in the same way as the other two lists.
            If _SortsReste Is Nothing Then _SortsReste = New cSortOrders
            Return _SortsReste
        End Get
        Set(ByVal value As cSortOrders)
            SetValue(_SortsReste, value, NameOf(SortsReste))
        End Set
    End Property

    ''' <summary>
    ''' The initial value must match the DefaultValue attribute below. Otherwise the grid treats a
    ''' fresh object as changed.
    ''' </summary>
    Private _TypLabelSortDim As En.TypLabelSortDimEnum = En.TypLabelSortDimEnum.Dim2BeforeDim1
    <NotifyParentProperty(True)>
    <RefreshProperties(ComponentModel.RefreshProperties.All)>
    <DisplayName("Sortierfolge für Optimierungstyp")>
    <Description("die Sortierfolge für Optimierungstyp Etiketten bei Zuschnitten")>
    <DefaultValue(En.TypLabelSortDimEnum.Dim2BeforeDim1)>
    Public Property TypLabelSortDim As En.TypLabelSortDimEnum
        Get
            Return _TypLabelSortDim
        End Get
        Set(value As En.TypLabelSortDimEnum)
            SetValue(_TypLabelSortDim, value, NameOf(TypLabelSortDim))
        End Set
    End Property


    ''' <summary>
    ''' Replaces the contents of the three lists with fixed defaults; TypLabelSortDim is left
    ''' unchanged. Both Zuschnitte lists get MaterialKey ascending, PgGainPercent descending, PgId
    ''' ascending and Bottom ascending. Reste gets MaterialKey, PgId and NumberInList, all
    ''' ascending. NameOf ties each entry to a ConstrMaterialLabelPg property, so renaming that
    ''' property fails at compile time instead of silently breaking the sort.
    ''' </summary>
    Sub InitStandard()
        With SortsZuschnitteDim2
            .Clear()
            .Add(NameOf(ConstrMaterialLabelPg.MaterialKey), SortOrder.Ascending)
            .Add(NameOf(ConstrMaterialLabelPg.PgGainPercent), SortOrder.Descending)
            .Add(NameOf(ConstrMaterialLabelPg.PgId), SortOrder.Ascending)
            .Add(NameOf(ConstrMaterialLabelPg.Bottom), SortOrder.Ascending)
        End With
        With SortsZuschnitteDim1
            .Clear()
            .Add(NameOf(ConstrMaterialLabelPg.MaterialKey), SortOrder.Ascending)
            .Add(NameOf(ConstrMaterialLabelPg.PgGainPercent), SortOrder.Descending)
            .Add(NameOf(ConstrMaterialLabelPg.PgId), SortOrder.Ascending)
            .Add(NameOf(ConstrMaterialLabelPg.Bottom), SortOrder.Ascending)
        End With
        With SortsReste
            .Clear()
            .Add(NameOf(ConstrMaterialLabelPg.MaterialKey), SortOrder.Ascending)
            .Add(NameOf(ConstrMaterialLabelPg.PgId), SortOrder.Ascending)
            .Add(NameOf(ConstrMaterialLabelPg.NumberInList), SortOrder.Ascending)
        End With
    End Sub

    ''' <summary>
    ''' An empty string keeps the grid from showing summary text beside the expandable node.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ""
    End Function

End Class

<Serializable>
<Editor(GetType(DorraLor.TypeEditors.UniversalCollectionTypeEditor), GetType(UITypeEditor))>
<TypeConverter(GetType(DorraLor.TypeConverter.UniversalCollectionTypeConverter))>
Public Class cSortOrders
    Inherits ObservableCollection(Of cSortOrder)

    ''' <summary>
    ''' Creates the entry, appends it through the base Add (which raises CollectionChanged) and
    ''' returns it so the caller can adjust it further.
    ''' </summary>
    Public Overloads Function Add(PropertyName As String, SortOrder As SortOrder) As cSortOrder
        Dim si As New cSortOrder(PropertyName, SortOrder)
        MyBase.Add(si)
        Return si
    End Function

    ''' <summary>
    ''' For example, a list with three entries shows "Count=3".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return "Count=" & Me.Count
    End Function

End Class

<Serializable>
<TypeConverter(GetType(ComponentModel.ExpandableObjectConverter))>
Public Class cSortOrder
    Inherits DorraLor.Helpers.PropertyChangedBase

    Private _PropertyName As String
    <DefaultValue("")>
    <DisplayName("Eigenschaft")>
    <Description("die Eigenschaft, nach der sortiert werden soll")>
    <TypeConverter(GetType(TypeConverter.EtikettenSortFieldsConverter))>
    Public Property PropertyName As String
        Get
            Return _PropertyName
        End Get
        Set(value As String)
            SetValue(_PropertyName, value, NameOf(PropertyName))
        End Set
    End Property

    Private _SortOrder As SortOrder
    <DefaultValue(SortOrder.Ascending)>
    <DisplayName("Sortierfolge")>
    <Description("die Sortierfolge (aufsteigen/absteigend")>
    Public Property SortOrder As SortOrder
        Get
            Return _SortOrder
        End Get
        Set(value As SortOrder)
            SetValue(_SortOrder, value, NameOf(SortOrder))
        End Set
    End Property

    ''' <summary>
    ''' Assigns through the properties rather than the fields, so SetValue also runs during
    ''' construction.
    ''' </summary>
    Public Sub New(PropertyName As String, SortOrder As SortOrder)
        Me.PropertyName = PropertyName
        Me.SortOrder = SortOrder
    End Sub

    ''' <summary>
    ''' For example, "PgId, Ascending".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return PropertyName & ", " & SortOrder.ToString
    End Function

End Class

<Serializable>
<Description("Infos über die Csv-Eigenschaften")>
<TypeConverter(GetType(ComponentModel.ExpandableObjectConverter))>
Public Class CsvInfo
    Inherits DorraLor.Helpers.PropertyChangedBase

    ''' <summary>
    ''' Each field's initial value matches its DefaultValue attribute, so the grid shows unchanged
    ''' settings as defaults.
    ''' </summary>
    Private _Separator As String = ";"
    <DefaultValue(";")>
    <Description("der Spaltentrenner")>
    Public Overridable Property Separator As String
        Get
            Return _Separator
        End Get
        Set(value As String)
            SetValue(_Separator, value, NameOf(Separator))
        End Set
    End Property

    Private _EncodingName As String = "utf-8"
    <TypeConverter(GetType(DorraLor.TypeConverter.ConverterEncodingInfo))>
    <DefaultValue("utf-8")>
    <Description("Zeichencodierung")>
    Public Overridable Property EncodingName As String
        Get
            Return _EncodingName
        End Get
        Set(value As String)
            SetValue(_EncodingName, value, NameOf(EncodingName))
        End Set
    End Property

    Private _QuoteStringsWithSeparators As Boolean = True
    <DefaultValue(True)>
    <Description("Texte, die den Separator enthalten, in Anführungszeichen ausgeben")>
    Public Overridable Property QuoteStringsWithSeparators As Boolean
        Get
            Return _QuoteStringsWithSeparators
        End Get
        Set(value As Boolean)
            SetValue(_QuoteStringsWithSeparators, value, NameOf(QuoteStringsWithSeparators))
        End Set
    End Property


    ''' <summary>
    ''' The stored encoding name is resolved to an Encoding by the DorraLor helper every time this
    ''' is called.
    ''' </summary>
    Public Function GetEncoding() As Text.Encoding
        Return DorraLor.FktString.Hole_Encoding_Von_Name(Me.EncodingName)
    End Function

    Public Overrides Function ToString() As String
        Return ""
    End Function


End Class

End Namespace
