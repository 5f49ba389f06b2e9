' Holds the settings for label detection, marked serializable and shown as an expandable entry in
' a property grid. TypLabelContent and Filter start at the same values their DefaultValue
' attributes name. StandardSortOrders is created and filled by InitStandard on first read, and
' every setter goes through the base class's SetValue.
Imports CutOptiOnlineObjects
Imports DorraLor
Imports DorraLor.Helpers

Namespace Helpers
<Serializable>
<ComponentModel.TypeConverter(GetType(ComponentModel.ExpandableObjectConverter))>
<System.ComponentModel.Description("Etiketten-Ermitteln")>
Public Class EtikettenErmittelnArguments
    Inherits PropertyChangedBase

    Private _Umfang As CutOptiOnlineObjects.En.TypLabelContentEnum = CutOptiOnlineObjects.En.TypLabelContentEnum.AllCuts
    <ComponentModel.DefaultValue(CutOptiOnlineObjects.En.TypLabelContentEnum.AllCuts)>
    Public Property TypLabelContent As CutOptiOnlineObjects.En.TypLabelContentEnum
        Get
            Return _Umfang
        End Get
        Set(value As CutOptiOnlineObjects.En.TypLabelContentEnum)
            SetValue(_Umfang, value, NameOf(TypLabelContent))
        End Set
    End Property

    Private _Filter As CutOptiOnlineObjects.En.TypLabelDetectFilter = CutOptiOnlineObjects.En.TypLabelDetectFilter.Labeltyp
    <ComponentModel.DefaultValue(CutOptiOnlineObjects.En.TypLabelDetectFilter.Labeltyp)>
    Public Property Filter As CutOptiOnlineObjects.En.TypLabelDetectFilter
        Get
            Return _Filter
        End Get
        Set(value As CutOptiOnlineObjects.En.TypLabelDetectFilter)
            SetValue(_Filter, value, NameOf(Filter))
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until the getter first runs. If Nothing is assigned later, the next read
    ''' rebuilds the standard sort orders.
    ''' </summary>
    Private _StandardSortOrders As cStandardSortOrders
    <ComponentModel.DisplayName("Sortierfolgen")>
    <ComponentModel.Description("gibt an, wie die Etiketten sortiert werden")>
    Public Property StandardSortOrders As cStandardSortOrders
        Get
            If _StandardSortOrders Is Nothing Then
                _StandardSortOrders = New cStandardSortOrders
                _StandardSortOrders.InitStandard()
            End If
            Return _StandardSortOrders
        End Get
        Set(value As cStandardSortOrders)
            SetValue(_StandardSortOrders, value, NameOf(StandardSortOrders))
        End Set
    End Property


    ''' <summary>
    ''' Returns an empty string, so the collapsed grid entry shows no summary text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ""
    End Function

End Class
End Namespace
