' Defines abstract XPO base classes that describe a postal address with name, location and
' reachability fields, plus a subclass that adds bank and tax fields. Every property stores its
' value in a private backing field and writes it through ValueSet. Display and Size attributes
' supply captions, the layout group, the ordering and the column length. The read-only Text_
' properties build display strings from the stored fields. Some of them build on each other:
' Text_Anschrift_1Line uses Text_Name and Text_Address1Line, and Text_Address1Line uses Text_City
' and Text_Street.
Imports System.ComponentModel.DataAnnotations
Imports DevExpress.Xpo
Imports DorraLor.Extensions

Namespace Xpo

  ''' <summary>
  ''' NonPersistent on an abstract XPO class gives it no table of its own, so these members are
  ''' stored in the tables of persistent descendants. The three LayoutGroup keys are the GroupName
  ''' values used by the properties below, and sortinparent 10/20/30 puts them in that order.
  ''' </summary>
  <NonPersistent>
  <Attr.Daten.LayoutGroup("AddressName", Caption:="Name", sortinparent:=10)>
  <Attr.Daten.LayoutGroup("AddressLocation", Caption:="Adresse", sortinparent:=20)>
  <Attr.Daten.LayoutGroup("AddressReachability", Caption:="Erreichbarbeit", sortinparent:=30)>
  Public MustInherit Class RsAdressBase
    Inherits RsXPObjectStandardInfo

    Public Sub New()
      MyBase.New()
    End Sub
    Public Sub New(session As Session)
      MyBase.New(session)
    End Sub
    Public Overrides Sub AfterConstruction()
      MyBase.AfterConstruction()
    End Sub

    ''' <summary>
    ''' Every property follows this pattern: a private field, a Display attribute for caption, group
    ''' and order, a Size attribute for the column length, and a setter that goes through ValueSet.
    ''' Title and IsActive are the only ones not declared Overridable.
    ''' </summary>
    Private _Title As String
    <Display(Name:="Titel", ShortName:="", GroupName:="AddressName", Order:=10)>
    <Size(50)>
    Public Property Title As String
      Get
        Return _Title
      End Get
      Set(value As String)
        Me.ValueSet(value, _Title)
      End Set
    End Property
    Private _FirstName As String
    <Display(Name:="Vorname", ShortName:="", GroupName:="AddressName", Order:=20)>
    <Size(50)>
    Public Overridable Property FirstName As String
      Get
        Return _FirstName
      End Get
      Set(value As String)
        Me.ValueSet(value, _FirstName)
      End Set
    End Property
    Private _LastName As String
    <Display(Name:="Nachname", ShortName:="", GroupName:="AddressName", Order:=30)>
    <Size(50)>
    Public Overridable Property LastName As String
      Get
        Return _LastName
      End Get
      Set(value As String)
        Me.ValueSet(value, _LastName)
      End Set
    End Property

    Private _CompanyName As String
    <Display(Name:="Firma", ShortName:="", GroupName:="AddressName", Order:=40)>
    <Size(100)>
    Public Overridable Property CompanyName As String
      Get
        Return _CompanyName
      End Get
      Set(value As String)
        Me.ValueSet(value, _CompanyName)
      End Set
    End Property
    Private _ContactName As String
    <Display(Name:="Kontakt", ShortName:="Kontakt", GroupName:="AddressName", Order:=50)>
    <Size(255)>
    Public Overridable Property ContactName As String
      Get
        Return _ContactName
      End Get
      Set(value As String)
        Me.ValueSet(value, _ContactName)
      End Set
    End Property


    ''' <summary>
    ''' The location fields use Order values 60 to 74 in steps of 2, which keeps them after the name
    ''' fields (10 to 50) and before reachability (80 to 88).
    ''' </summary>
    Private _Country As String
    <Display(Name:="Land", ShortName:="Land", Description:="", GroupName:="AddressLocation", Order:=60)>
    <Size(100)>
    Public Overridable Property Country As String
      Get
        Return _Country
      End Get
      Set(value As String)
        Me.ValueSet(value, _Country)
      End Set
    End Property
    Private _PostCode As String
    <Display(Name:="Postleitzahl", ShortName:="Plz", GroupName:="AddressLocation", Order:=62)>
    <Size(10)>
    Public Overridable Property PostCode As String
      Get
        Return _PostCode
      End Get
      Set(value As String)
        Me.ValueSet(value, _PostCode)
      End Set
    End Property
    Private _City As String
    <Display(Name:="Ort", ShortName:="Ort", GroupName:="AddressLocation", Order:=64)>
    <Size(100)>
    Public Overridable Property City As String
      Get
        Return _City
      End Get
      Set(value As String)
        Me.ValueSet(value, _City)
      End Set
    End Property
    Private _Street As String
    <Display(Name:="Strasse", ShortName:="Strasse", GroupName:="AddressLocation", Order:=66)>
    <Size(100)>
    Public Overridable Property Street As String
      Get
        Return _Street
      End Get
      Set(value As String)
        Me.ValueSet(value, _Street)
      End Set
    End Property
    Private _HouseNumber As String
    ''' <summary>
    ''' VB has no escape sequences in string literals, so this ShortName holds a literal backslash
    ''' followed by n. Any line break depends on whatever reads the attribute.
    ''' </summary>
    <Display(Name:="Hausnummer", ShortName:="Haus\nNr.", GroupName:="AddressLocation", Order:=68)>
    <Size(10)>
    Public Overridable Property HouseNumber As String
      Get
        Return _HouseNumber
      End Get
      Set(value As String)
        Me.ValueSet(value, _HouseNumber)
      End Set
    End Property
    Private _AdressData1 As String
    <Display(Name:="Zusatz 1", ShortName:="Zusatz 1", GroupName:="AddressLocation", Order:=70)>
    <Size(100)>
    Public Overridable Property AdressData1 As String
      Get
        Return _AdressData1
      End Get
      Set(value As String)
        Me.ValueSet(value, _AdressData1)
      End Set
    End Property
    Private _AdressData2 As String
    <Display(Name:="Zusatz 2", ShortName:="Zusatz 2", GroupName:="AddressLocation", Order:=72)>
    <Size(100)>
    Public Overridable Property AdressData2 As String
      Get
        Return _AdressData2
      End Get
      Set(value As String)
        Me.ValueSet(value, _AdressData2)
      End Set
    End Property
    Private _AdressData3 As String
    <Display(Name:="Zusatz 3", ShortName:="Zusatz 3", GroupName:="AddressLocation", Order:=74)>
    <Size(100)>
    Public Overridable Property AdressData3 As String
      Get
        Return _AdressData3
      End Get
      Set(value As String)
        Me.ValueSet(value, _AdressData3)
      End Set
    End Property


    ''' <summary>
    ''' EmailAddress is a DataAnnotations validation attribute. It only marks the expected format,
    ''' and the setter itself does not check the value.
    ''' </summary>
    Private _EMail As String
    <Display(Name:="EMail", ShortName:="EMail", GroupName:="AddressReachability", Order:=80)>
    <EmailAddress>
    <Size(100)>
    Public Overridable Property EMail As String
      Get
        Return _EMail
      End Get
      Set(value As String)
        Me.ValueSet(value, _EMail)
      End Set
    End Property
    Private _Home As String
    <Display(Name:="Home", ShortName:="Home", GroupName:="AddressReachability", Order:=82)>
    <Size(100)>
    Public Overridable Property Home As String
      Get
        Return _Home
      End Get
      Set(value As String)
        Me.ValueSet(value, _Home)
      End Set
    End Property
    Private _Phone As String
    <Display(Name:="Phone", ShortName:="Phone", GroupName:="AddressReachability", Order:=84)>
    <Size(30)>
    Public Overridable Property Phone As String
      Get
        Return _Phone
      End Get
      Set(value As String)
        Me.ValueSet(value, _Phone)
      End Set
    End Property
    Private _Fax As String
    <Display(Name:="Fax", ShortName:="Fax", GroupName:="AddressReachability", Order:=86)>
    <Size(30)>
    Public Overridable Property Fax As String
      Get
        Return _Fax
      End Get
      Set(value As String)
        Me.ValueSet(value, _Fax)
      End Set
    End Property
    Private _PhoneMobil As String
    <Display(Name:="PhoneMobil", ShortName:="PhoneMobil", GroupName:="AddressReachability", Order:=88)>
    <Size(30)>
    Public Overridable Property PhoneMobil As String
      Get
        Return _PhoneMobil
      End Get
      Set(value As String)
        Me.ValueSet(value, _PhoneMobil)
      End Set
    End Property

    ''' <summary>
    ''' IsActive starts as False. Its GroupName "Infos" is not one of the three layout groups
    ''' declared on this class.
    ''' </summary>
    Private _IsActive As Boolean = False
    <Display(Name:="ist##aktiv", ShortName:="aktiv", Description:="", GroupName:="Infos", Order:=50)>
    Public Property IsActive As Boolean
      Get
        Return _IsActive
      End Get
      Set(value As Boolean)
        Me.ValueSet(value, _IsActive)
      End Set
    End Property

    ''' <summary>
    ''' Builds a multi-line postal address in this order: company, name, postcode with city, then
    ''' street with house number, joined with CRLF.
    ''' </summary>
    Public Overridable ReadOnly Property Text_Anschrift_Multiline As String
      Get
        Dim txtName As String = Text_Name
        ' When the computed name equals CompanyName, the name is cleared so that the company is
        ' not printed twice on consecutive lines.
        If txtName = CompanyName Then txtName = String.Empty
        Dim txtOrt As String = Ths(PostCode, " ", City)
        Dim txtStrHNr As String = Ths(Street, " ", HouseNumber)

        ' Only txt is returned, so the place and street lines reach the result through ThsRef
        ' acting on txt. The place line comes before the street line.
        Dim txt = Th(CompanyName, txtName, vbCrLf)
        txt.ThsRef(New String() {txtOrt, txtStrHNr}, vbCrLf)

        Return txt

      End Get
    End Property
    ''' <summary>
    ''' Puts the name before the one-line address, separated by ", ". The address part itself begins
    ''' with the country (see Text_City).
    ''' </summary>
    <Display(Name:="Anschrift 1 Zeile", ShortName:="", Description:="", GroupName:="Texte", Order:=10)>
    Public Overridable ReadOnly Property Text_Anschrift_1Line As String
      Get
        Dim txtName As String = Text_Name
        Dim txtAddr1 As String = Text_Address1Line
        Return Ths(", ", New String() {txtName, txtAddr1})
      End Get
    End Property

    ''' <summary>
    ''' Combines Title, FirstName and LastName with spaces and passes that as the first candidate,
    ''' with CompanyName second. Text_FirmaOrName below passes the same two values in the reverse
    ''' order.
    ''' </summary>
    <Display(Name:="Name", ShortName:="", Description:="Title-Vorname-Nachname", GroupName:="Texte", Order:=1)>
    Public Overridable ReadOnly Property Text_Name As String
      Get
        Dim txtName As String = Ths(" ", New String() {Title, FirstName, LastName})
        Return Hole_ErstenNichtLeerenText(txtName, CompanyName)
      End Get
    End Property
    ''' <summary>
    ''' Same two inputs as Text_Name, but CompanyName is passed first. The choice between company
    ''' and personal name is therefore reversed.
    ''' </summary>
    <Display(Name:="Firma/Name", ShortName:="", Description:="Firma/Name", GroupName:="Texte", Order:=1)>
    Public Overridable ReadOnly Property Text_FirmaOrName As String
      Get
        Dim txtName As String = Ths(" ", New String() {Title, FirstName, LastName})
        Return Hole_ErstenNichtLeerenText(CompanyName, txtName)
      End Get
    End Property

    <Display(Name:="Strasse+Nr", ShortName:="", Description:="", GroupName:="Texte", Order:=2)>
    Public Overridable ReadOnly Property Text_Street As String
      Get
        Return Ths(" ", New String() {Street, HouseNumber})
      End Get
    End Property

    ''' <summary>
    ''' Uses two joins. PostCode and City are joined with a space, and that result is then placed
    ''' after Country with ", ". For Country "X", PostCode "10" and City "Y", the pieces are ordered
    ''' "X", then "10 Y".
    ''' </summary>
    <Display(Name:="Plz-Ort", ShortName:="", Description:="", GroupName:="Texte", Order:=3)>
    Public Overridable ReadOnly Property Text_City As String
      Get
        Dim txtCity As String = Ths(" ", New String() {PostCode, City})
        txtCity = Ths(", ", New String() {Country, txtCity})
        Return txtCity
      End Get
    End Property

    <Display(Name:="Nachname, Vorname", ShortName:="Name", Description:="", GroupName:="Texte", Order:=3)>
    Public Overridable ReadOnly Property Text_LastNameFirstName As String
      Get
        Return Ths(", ", New String() {LastName, FirstName})
      End Get
    End Property

    ''' <summary>
    ''' Puts Text_City before Text_Street, so the one-line address begins with the country and
    ''' postcode rather than the street.
    ''' </summary>
    Public Overridable ReadOnly Property Text_Address1Line As String
      Get
        Return Ths(", ", New String() {Text_City, Text_Street})
      End Get
    End Property

    ''' <summary>
    ''' Uses the same two parts as Text_Address1Line, but puts them on separate lines.
    ''' </summary>
    Public Overridable ReadOnly Property Text_Address As String
      Get
        Return Ths(vbCrLf, New String() {Text_City, Text_Street})
      End Get
    End Property
    ''' <summary>
    ''' Unlike Text_City, the country comes last here, on its own third line after postcode with
    ''' city and after the street.
    ''' </summary>
    Public Overridable ReadOnly Property Text_Address3Lines As String
      Get
        Dim addr1 As String = Ths(" ", New String() {PostCode, City})
        Return Ths(vbCrLf, New String() {addr1, Text_Street, Country})
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Adds bank and tax data to the base address. The sortinparent values 40 and 50 place these
  ''' groups after the base class's three groups.
  ''' </summary>
  <NonPersistent>
  <Attr.Daten.LayoutGroup("AddressBank", Caption:="Bank", sortinparent:=40)>
  <Attr.Daten.LayoutGroup("AddressTax", Caption:="Steuer", sortinparent:=50)>
  Public MustInherit Class RsAdressWithBankAndTax
    Inherits RsAdressBase

    Public Sub New()
      MyBase.New()
    End Sub
    Public Sub New(session As Session)
      MyBase.New(session)
    End Sub
    Public Overrides Sub AfterConstruction()
      MyBase.AfterConstruction()
    End Sub

    ''' <summary>
    ''' The bank properties use Order 10 to 12 within AddressBank and, like Title, are not
    ''' Overridable.
    ''' </summary>
    Private _Bankname As String
    <Display(Name:="Bankname", ShortName:="", GroupName:="AddressBank", Order:=10)>
    <Size(50)>
    Public Property Bankname As String
      Get
        Return _Bankname
      End Get
      Set(value As String)
        Me.ValueSet(value, _Bankname)
      End Set
    End Property
    Private _IBAN As String
    <Display(Name:="IBAN", ShortName:="", GroupName:="AddressBank", Order:=11)>
    <Size(50)>
    Public Property IBAN As String
      Get
        Return _IBAN
      End Get
      Set(value As String)
        Me.ValueSet(value, _IBAN)
      End Set
    End Property
    Private _BIC As String
    <Display(Name:="BIC", ShortName:="", GroupName:="AddressBank", Order:=12)>
    <Size(50)>
    Public Property BIC As String
      Get
        Return _BIC
      End Get
      Set(value As String)
        Me.ValueSet(value, _BIC)
      End Set
    End Property


    ''' <summary>
    ''' The tax fields use Order 20 to 24 within AddressTax. The column lengths differ: 250 for
    ''' Finanzamt, 100 for Steuernummer and 255 for SteuerId.
    ''' </summary>
    Private _Finanzamt As String
    <Display(Name:="Finanzamt", ShortName:="", GroupName:="AddressTax", Order:=20)>
    <Size(250)>
    Public Property Finanzamt As String
      Get
        Return _Finanzamt
      End Get
      Set(value As String)
        Me.ValueSet(value, _Finanzamt)
      End Set
    End Property
    Private _Steuernummer As String
    <Display(Name:="Steuernummer", ShortName:="", GroupName:="AddressTax", Order:=22)>
    <Size(100)>
    Public Property Steuernummer As String
      Get
        Return _Steuernummer
      End Get
      Set(value As String)
        Me.ValueSet(value, _Steuernummer)
      End Set
    End Property
    Private _SteuerId As String
    <Display(Name:="SteuerId", ShortName:="", GroupName:="AddressTax", Order:=24)>
    <Size(255)>
    Public Property SteuerId As String
      Get
        Return _SteuerId
      End Get
      Set(value As String)
        Me.ValueSet(value, _SteuerId)
      End Set
    End Property

  End Class

End Namespace
