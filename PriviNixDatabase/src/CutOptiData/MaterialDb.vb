' Stores one material per row in table tbMaterial: its unique key, the optimisation type, the cut
' width and whether it is added to new projects. The class also gives the UI an icon at any
' requested size and a lookup editor that shows the key and binds the MaterialDb object itself.
' Duplicate detection goes from CheckRowExistInDatabase through the shared GetRowForMaterialKey,
' which matches stored rows by MaterialKey in the caller's session. New objects start as sheet
' material with a cut width of zero.
Imports System.ComponentModel
Imports System.Drawing
Imports DevExpress.Xpo
Imports IOptiObjects
Imports DorraLor.Xpo.Interfaces
Imports DorraLor.Attr.Daten
Imports DorraLor.Interfaces
Imports DorraLor.Xpo
Imports DisplayAttribute = System.ComponentModel.DataAnnotations.DisplayAttribute

Namespace CutOptiData
<BasisData(GroupName:="Basisdaten", Mode:=BasisDataAttribute.ModeEnum.Administrator, SortInfoInGroup:="a0")>
<Description("Materialien")>
<Persistent("tbMaterial")>
Public Class MaterialDb
    Inherits RsXPObjectStandardInfo
    Implements ICheckRowExistInDatabase
    Implements DorraLor.Interfaces.IHasRepositoryItem
    Implements DorraLor.Interfaces.IImages


#Region "Designer Code"
    ''' <summary>
    ''' Get_Image16 and Get_Image32 both go through Get_Icon and convert the sized icon to a bitmap,
    ''' so each call rebuilds the icon from the resource bytes.
    ''' </summary>
    Public Function Get_Image16() As Image Implements DorraLor.Interfaces.IImages.Get_Image16
        Return Get_Icon(16).ToBitmap
    End Function

    Public Function Get_Image32() As Image Implements DorraLor.Interfaces.IImages.Get_Image32
        Return Get_Icon(32).ToBitmap
    End Function

    Public Function Get_Icon(Size As Integer) As Icon Implements DorraLor.Interfaces.IImages.Get_Icon
        ' The icon is decoded from the MaterialIco byte resource on every call and then scaled by
        ' FktIcons to the requested Size, which is passed through unchanged.
        Return DorraLor.FktIcons.GetIconWithSize(DorraLor.FktIcons.GetIconFromByteArray(My.Resources.MaterialIco), Size)
    End Function

    ''' <summary>
    ''' The lookup shows Caption, which returns MaterialKey, and uses This as its value member, so
    ''' picking an entry binds the MaterialDb object rather than the key string.
    ''' </summary>
    Public Function GetRepositoryItemAttribute() As DorraLor.Attributes.RepositoryItemAttribute Implements DorraLor.Interfaces.IHasRepositoryItem.GetRepositoryItemAttribute
        Dim Typ As Type = Me.GetType
        Dim Result As New DorraLor.Attributes.RepositoryItemLookUpInstanzXpo(Typ)
        Result.LookUpInfos.DisplayMember = NameOf(Me.Caption)
        Result.LookUpInfos.ValueMember = NameOf(Me.This)
        ' Caption is added as a lookup column, with 100 as the second argument.
        Result.LookUpInfos.LookUpFelder.Add(Typ.GetProperty(NameOf(Me.Caption)), 100)

        Return Result
    End Function

#End Region


#Region "Konstruktoren"
    Public Sub New()
        MyBase.New()
    End Sub


    Public Sub New(session As Session)
        MyBase.New(session)
    End Sub

    ''' <summary>
    ''' XPO calls AfterConstruction only for newly created objects, so these defaults never
    ''' overwrite values loaded from the database.
    ''' </summary>
    Public Overrides Sub AfterConstruction()
        MyBase.AfterConstruction
        Dimension = DimensionEnum.SheetMaterial
        CutWidth = 0.0
    End Sub
#End Region

    <DorraLor.Attributes.Import>
    <DisplayAttribute(Name:="Name (Key)", Description:="der Name (eindeutige Kennung) des Materials")>
    Public Property MaterialKey As String
        Set(value As String)
            ValueSet(value, _MaterialKey, NameOf(MaterialKey))
        End Set
        Get
            Return _MaterialKey
        End Get
    End Property
    Private Property _MaterialKey As String

    <DorraLor.Attributes.Import>
    <DisplayAttribute(Name:="Optimierungstyp", ShortName:="Opti\ntyp", Description:="Optimierungstyp für dieses Material")>
    Public Property Dimension As DimensionEnum
        Set(value As DimensionEnum)
            ValueSet(value, _Dimension, NameOf(Dimension))
        End Set
        Get
            Return _Dimension
        End Get
    End Property
    Private _Dimension As DimensionEnum

    <DorraLor.Attributes.Import>
    <DisplayAttribute(Name:="Schnittbreite", ShortName:="Schnitt##breite", Description:="die Schnittbreite für Optimierungen")>
    Public Property CutWidth As Double
        Set(value As Double)
            ValueSet(value, _CutWidth, NameOf(CutWidth))
        End Set
        Get
            Return _CutWidth
        End Get
    End Property
    Private _CutWidth As Double

    <DorraLor.Attributes.Import>
    <DisplayAttribute(Name:="in neue Projekte einfügen", ShortName:="in neue\nProjekte", Description:="Material in neue Projekte automatisch einfügen")>
    Public Property UseInNewProject As Boolean
        Set(value As Boolean)
            ValueSet(value, _UseInNewProject, NameOf(UseInNewProject))
        End Set
        Get
            Return _UseInNewProject
        End Get
    End Property
    Private _UseInNewProject As Boolean

    ''' <summary>
    ''' The caption is the key itself, so lookups and displays show MaterialKey, and an object
    ''' without a key has no caption.
    ''' </summary>
    Public Overrides ReadOnly Property Caption As String
        Get
            Return MaterialKey
        End Get
    End Property

    ''' <summary>
    ''' Yields the stored row whose MaterialKey equals that of Row; if Row is not a MaterialDb, the
    ''' lookup is skipped and Nothing is returned.
    ''' </summary>
    Public Function CheckRowExistInDatabase(Session As Session, Row As XPBaseObject) As XPBaseObject Implements ICheckRowExistInDatabase.CheckRowExistInDatabase
        Dim CompareObject As MaterialDb = TryCast(Row, MaterialDb)
        Dim DbObject As MaterialDb = Nothing
        If CompareObject IsNot Nothing Then

            DbObject = GetRowForMaterialKey(Session, CompareObject.MaterialKey)

        End If
        Return DbObject

    End Function

    ''' <summary>
    ''' Runs the query in the given session and takes the first match; if no row has the key, the
    ''' result is Nothing, and if several share it, no ordering picks which one comes back.
    ''' </summary>
    Public Shared Function GetRowForMaterialKey(Session As Session, MaterialKey As String) As MaterialDb

        Return (From x As MaterialDb In Session.Query(Of MaterialDb)() Where x.MaterialKey = MaterialKey).FirstOrDefault

    End Function
End Class
End Namespace
