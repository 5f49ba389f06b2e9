' Defines a persisted address and contact record, mapped by XPO to the table tbAdresse. Every
' property is a string backed by a private field and written through SetPropertyValue, so the
' owning session sees each change. Each property also carries a TestValue attribute with sample
' data. Check1Row uses those attributes to seed one demo record when a collection is empty. It
' creates the record in the collection's own session, fills it from the attributes, saves it and
' then adds it to the collection.
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports DorraLor
Imports DorraLor.Attr.Daten
Imports DorraLor.Xpo
Imports DevExpress.Xpo.Metadata
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations

Namespace CutOptiData
''' <summary>
''' BasisData places the class in the "Basisdaten" group, and Persistent names the database table,
''' so renaming the class does not rename the table.
''' </summary>
<BasisData(GroupName:="Basisdaten", SortInfoInGroup:="a1")> _
<Description("Adresse")> _
<Persistent("tbAdresse")> _
Public Class Adresse
  Inherits RsXPObjectId

#Region "autogen Adresse"
  ''' <summary>
  ''' Parameterless constructor; it passes no session to the base class.
  ''' </summary>
  Public Sub New()
  End Sub

  ''' <summary>
  ''' Session-bound constructor; Check1Row uses it so the demo row belongs to the same session as
  ''' the collection it is added to.
  ''' </summary>
  Public Sub New(ByVal session As Session)
    MyBase.New(session)
  End Sub

  ''' <summary>
  ''' Hook for initialising new records; it only delegates to the base, so new addresses start with
  ''' every field Nothing.
  ''' </summary>
  Public Overrides Sub AfterConstruction()
    MyBase.AfterConstruction()
  End Sub

  Private _Nachname As String
  <Display(Name:="Nachname", ShortName:="", Description:="")> _
    <TestValueAttribute("Mustermann")> _
  Public Property Nachname() As String
    Get
      Return _Nachname
    End Get
    Set(ByVal Value As String)
      ' SetPropertyValue assigns the backing field and raises XPO's change notification, so the
      ' session marks the object dirty; assigning _Nachname directly would skip that and the
      ' change might not be saved.
      SetPropertyValue("Nachname", _Nachname, Value)
    End Set
  End Property

  Private _Vorname As String
  <Display(Name:="Vorname", ShortName:="", Description:="")> _
    <TestValueAttribute("Max")> _
  Public Property Vorname() As String
    Get
      Return _Vorname
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("Vorname", _Vorname, Value)
    End Set
  End Property

  Private _Firma As String
  <Display(Name:="Firma", ShortName:="", Description:="")> _
    <TestValueAttribute("Meine Holz Firma")> _
  Public Property Firma() As String
    Get
      Return _Firma
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("Firma", _Firma, Value)
    End Set
  End Property

  Private _Anrede As String
  <Display(Name:="Anrede", ShortName:="", Description:="")> _
    <TestValueAttribute("Herr")> _
  Public Property Anrede() As String
    Get
      Return _Anrede
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("Anrede", _Anrede, Value)
    End Set
  End Property

  Private _Ansprechpartner As String
  <Display(Name:="Ansprechpartner", ShortName:="", Description:="")> _
    <TestValueAttribute("Max Mustermann")> _
  Public Property Ansprechpartner() As String
    Get
      Return _Ansprechpartner
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("Ansprechpartner", _Ansprechpartner, Value)
    End Set
  End Property

  Private _Strasse As String
  <Display(Name:="Strasse", ShortName:="", Description:="")> _
    <TestValueAttribute("Demostrasse 378b")> _
  Public Property Strasse() As String
    Get
      Return _Strasse
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("Strasse", _Strasse, Value)
    End Set
  End Property

  Private _PostFach As String
  <Display(Name:="Postfach", ShortName:="", Description:="")> _
    <TestValueAttribute("02356")> _
  Public Property PostFach() As String
    Get
      Return _PostFach
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("PostFach", _PostFach, Value)
    End Set
  End Property

  Private _Land As String
  <Display(Name:="Land", ShortName:="", Description:="")> _
    <TestValueAttribute("Demoland")> _
  Public Property Land() As String
    Get
      Return _Land
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("Land", _Land, Value)
    End Set
  End Property

  Private _PLZ As String
  <Display(Name:="PLZ", ShortName:="", Description:="")> _
    <TestValueAttribute("05678")> _
  Public Property PLZ() As String
    Get
      Return _PLZ
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("PLZ", _PLZ, Value)
    End Set
  End Property

  Private _Ort As String
  <Display(Name:="Ort", ShortName:="", Description:="")> _
    <TestValueAttribute("DemoOrt")> _
  Public Property Ort() As String
    Get
      Return _Ort
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("Ort", _Ort, Value)
    End Set
  End Property

  Private _Telefon As String
  <Display(Name:="Telefon", ShortName:="", Description:="")> _
    <TestValueAttribute("12345/123456")> _
  Public Property Telefon() As String
    Get
      Return _Telefon
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("Telefon", _Telefon, Value)
    End Set
  End Property

  Private _Fax As String
  <Display(Name:="Fax", ShortName:="", Description:="")> _
    <TestValueAttribute("12345/123457")> _
  Public Property Fax() As String
    Get
      Return _Fax
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("Fax", _Fax, Value)
    End Set
  End Property

  Private _Mobil As String
  <Display(Name:="Mobil", ShortName:="", Description:="")> _
    <TestValueAttribute("0123/456789")> _
  Public Property Mobil() As String
    Get
      Return _Mobil
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("Mobil", _Mobil, Value)
    End Set
  End Property

  Private _EMail As String
  <Display(Name:="EMail", ShortName:="", Description:="")> _
    <TestValueAttribute("demo@meinefirma.net")> _
  Public Property EMail() As String
    Get
      Return _EMail
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("EMail", _EMail, Value)
    End Set
  End Property

  Private _Hompage As String
  <Display(Name:="Hompage", ShortName:="", Description:="")> _
    <TestValueAttribute("meinefirma.net")> _
  Public Property Hompage() As String
    Get
      Return _Hompage
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("Hompage", _Hompage, Value)
    End Set
  End Property

  Private _InfoKurz As String
  ''' <summary>
  ''' GridColumnInfo hides this column in grids; the sample value contains a {PropertyName}
  ''' placeholder.
  ''' </summary>
  <Display(Name:="Info", ShortName:="Info", Description:="eine kurze Info zu diesem Datensatz (max. 255 Zeichen)")> _
    <TestValueAttribute("Demo-{PropertyName}")> _
    <GridColumnInfo(Visible:=False)> _
  Public Property InfoKurz() As String
    Get
      Return _InfoKurz
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("InfoKurz", _InfoKurz, Value)
    End Set
  End Property

  Private _Info As String
  ''' <summary>
  ''' Size(65536) widens the database column beyond XPO's default string length of 100, allowing
  ''' long multi-line text; this property is also hidden in grids.
  ''' </summary>
  <Display(Name:="weitere Infos", ShortName:="weitere Infos", Description:="weitere Infos zu diesem Datensatz")> _
  <Size(65536)> _
    <TestValueAttribute("das ist ein demotext\n(mehrzeilig)")> _
    <GridColumnInfo(Visible:=False)> _
  Public Property Info() As String
    Get
      Return _Info
    End Get
    Set(ByVal Value As String)
      SetPropertyValue("Info", _Info, Value)
    End Set
  End Property
#End Region

  ''' <summary>
  ''' wenn noch kein Datensatz in der Tabelle ist, wird ein Datensatz mit 
  '''   den Demodaten angelegt
  '''   (füllt also alle Felder mit Demodaten)
  ''' </summary>
  Public Shared Sub Check1Row(ByVal TbAdr As XPCollection(Of Adresse))
    ' Acts only on an empty collection: if even one row exists nothing happens, so repeated calls
    ' never create a second demo row.
    If TbAdr.Count <> 0 Then Exit Sub
    ' The row is created in the collection's session so that Save writes it through the same data
    ' layer the collection was loaded from.
    Dim NewRow As New Adresse(TbAdr.Session)
    ' Assigns each property the value from its TestValue attribute; the callback handed over is
    ' empty, so no value is altered or checked along the way.
    DorraLor.Attr.Daten.TestValueAttribute.FillObjectPropertiesWithTestValues(NewRow, AddressOf CallBackSubDemoDaten)
    ' Saving first persists the row; the following Add makes it appear in the already-loaded
    ' collection without reloading it.
    NewRow.Save()
    TbAdr.Add(NewRow)
  End Sub

  ''' <summary>
  ''' Empty callback that only satisfies the delegate FillObjectPropertiesWithTestValues requires.
  ''' </summary>
  Private Shared Sub CallBackSubDemoDaten(ByVal Args As TestValueAttribute.CheckEventArgs)
  End Sub

End Class
End Namespace
