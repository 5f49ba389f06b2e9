' Holds a database query stored as XML text together with the list of parameters an end user must
' fill in when the query runs. Each property setter hands the new value, its backing field and the
' property name to the inherited ValueSet. The attributes give the German captions and
' descriptions shown when the object is edited in a property grid. The nested Parameter class
' describes one query parameter, and ParameterLst collects these and gives the list a readable
' text form.
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Helpers

Namespace Daten
<Serializable()>
Public Class DatabaseQuery
  Inherits DorraLor.Helpers.PropertyChangedBase

  Public Sub New()
  End Sub

  ''' <summary>
  ''' One constant feeds both the Description and the Display attribute, so the two texts cannot
  ''' drift apart.
  ''' </summary>
  Const coDxQueryXml As String = "die Datenbank-Abfrage (als xml-Text)"
  Private _DxQueryXml As String
  ''' <summary>
  ''' die Datenbank-Abfrage (als xml-Text)
  ''' </summary>
  <System.ComponentModel.Description(coDxQueryXml)> _
  <Display( _
  Name:="Abfrage", _
  ShortName:="DxQueryXml", _
  Description:=coDxQueryXml)> _
  <System.ComponentModel.TypeConverter(GetType(DorraLor.TypeConverter.ConverterDisable))> _
  <System.ComponentModel.Editor(GetType(DorraLor.TypeEditors.UiUserEventEditor), GetType(System.Drawing.Design.UITypeEditor))> _
  <System.ComponentModel.DisplayName("Abfrage")> _
  Public Property DxQueryXml() As String
    Get
      Return _DxQueryXml
    End Get
    Set(ByVal value As String)
      ' The property name is passed as a plain string, so renaming the property means updating
      ' this literal too.
      ValueSet(value, _DxQueryXml, "DxQueryXml")
    End Set
  End Property

  Const coParameters As String = "die Parameter, die der Nutzer bei der Abfrage-Ausführung angeben muss"
  Private _Parameters As ParameterLst
  ''' <summary>
  ''' <para>der/die Parameter</para>
  ''' </summary>
  <System.ComponentModel.Description(coParameters)> _
  <Display( _
  Name:="Parameter", _
  ShortName:="", _
  Description:=coParameters)> _
  <System.ComponentModel.TypeConverter(GetType(DorraLor.TypeConverter.UniversalCollectionTypeConverter))> _
  <System.ComponentModel.Editor(GetType(DorraLor.TypeEditors.UiUserEventEditor), GetType(System.Drawing.Design.UITypeEditor))> _
  <System.ComponentModel.DisplayName("Parameter für Endnutzer")> _
  Public Property Parameters() As ParameterLst
    Get
      ' The getter never returns Nothing: the first read creates an empty list and keeps it. If
      ' the setter stores Nothing, the next read creates a fresh empty list.
      If _Parameters Is Nothing Then
        _Parameters = New ParameterLst
      End If
      Return _Parameters
    End Get
    Set(ByVal value As ParameterLst)
      ValueSet(value, _Parameters, "Parameters")
    End Set
  End Property

#Region ""

#Region "nested"

  ''' <summary>
  ''' A List subclass, so the collection can be marked serializable, shown expandable in a grid, and
  ''' summarised by ToString through ToStringLst.
  ''' </summary>
  <System.Serializable()> _
  <System.ComponentModel.TypeConverter(GetType(System.ComponentModel.ExpandableObjectConverter))> _
  Public Class ParameterLst
    Inherits Generic.List(Of Parameter)

    Public Overrides Function ToString() As String
      Return DorraLor.Extensions.ExtensionsIList.ToStringLst(Me)
    End Function

  End Class

  ''' <summary>
  ''' One parameter of the query. NameParameter is its name inside the query, while Caption and
  ''' Description are what the end user sees when entering a value.
  ''' </summary>
  <Serializable()>
  <System.ComponentModel.Description("Parameter")>
  Public Class Parameter
    Inherits PropertyChangedBase

    Private _NameParameter As String
    <Display( _
    Name:="Name", _
    ShortName:="Name", _
    Description:="der Name des Parameters in der Abfrage")> _
    Public Property NameParameter() As String
      Get
        Return _NameParameter
      End Get
      Set(ByVal value As String)
        ValueSet(value, _NameParameter, "NameParameter")
      End Set
    End Property

    Private _Caption As String
    <Display( _
    Name:="Titel", _
    ShortName:="", _
    Description:="der Titel bei der Eingabe für den Endnutzer")> _
    Public Property Caption() As String
      Get
        Return _Caption
      End Get
      Set(ByVal value As String)
        ValueSet(value, _Caption, "Caption")
      End Set
    End Property

    Private _Description As String
    <Display( _
    Name:="Beschreibung", _
    ShortName:="", _
    Description:="die Beschreibung bei der Eingabe für den Endnutzer")> _
    Public Property Description() As String
      Get
        Return _Description
      End Get
      Set(ByVal value As String)
        ValueSet(value, _Description, "Description")
      End Set
    End Property

    ''' <summary>
    ''' The field starts as True to match the DefaultValue(True) attribute, so a new parameter is in
    ''' use until switched off.
    ''' </summary>
    Private _Use As Boolean = True
    <System.ComponentModel.DefaultValue(True)> _
    <Display( _
    Name:="nutzen", _
    ShortName:="nu", _
    Description:="diesen Datensatz nutzen")> _
    Public Property Use() As Boolean
      Get
        Return _Use
      End Get
      Set(ByVal value As Boolean)
        ValueSet(value, _Use, "Use")
      End Set
    End Property

    Public Overrides Function ToString() As String
      ' For example, NameParameter "id" with Caption "Kunde" gives "id (Kunde)". A parameter whose
      ' Use is False always shows "-", whatever its name.
      If Use Then
        Return String.Format("{0} ({1})", NameParameter, Caption)
      End If
      Return "-"
    End Function

  End Class

#End Region 'nested

#End Region

End Class
End Namespace
