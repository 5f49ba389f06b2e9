Imports System.ComponentModel
Imports System.Drawing.Design

Imports rensaBex

Imports DorraLor.Std.Std
Imports DorraLor.WinFormsFw
Imports DEX = DevExpress
Imports DevExpress.Utils.Serializing

Imports galdaTix.EN
Imports galdaTix.Base
Imports DorraLor.FktBlob
Imports System.Windows.Forms.Design


''' <summary>
''' Everything one drawing needs: layout, settings, target area, graphics, draw object and
''' replacement lists.
''' </summary>
<Serializable> <TypeConverter(GetType(ExpandableObjectConverter))>
<DisplayName("Argumente zum Zeichnen")>
Public Class DrawArguments

    <Description("Layout der Packmuster")>
    <XtraSerializableProperty>
    <DefaultValue(2)>
    Public Property Layout As Layout
        Get
            Return mLayout
        End Get
        Set(value As Layout)
            mLayout = value
        End Set
    End Property
    Dim mLayout As Layout = Layout.Detail


    'als diretkes Objekt anglegt - > damit kann mit der
    'DxFramework-Settings-Verwaltng alles eingestellt und gespeichert werden

    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)>
    <XtraSerializableProperty>
    <Browsable(False)>
    Public Property Appearances As Appearances
        Get
            Return mAppearances
        End Get
        Set(value As Appearances)
            mAppearances = value
        End Set
    End Property
    ''' <summary>
    ''' No Appearances is created here, so it stays Nothing until a caller assigns one.
    ''' </summary>
    Dim mAppearances As Appearances = Nothing

    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)>
    <XtraSerializableProperty>
    Public Property DrawInfos As DrawInfos
        Get
            Return mDrawInfos
        End Get
        Set(value As DrawInfos)
            mDrawInfos = value
        End Set
    End Property
    ''' <summary>
    ''' DrawInfos and DrawObjekt are created up front, unlike Appearances and Ersetzlisten.
    ''' </summary>
    Dim mDrawInfos As New DrawInfos

    <Browsable(False)>
    Public Property Ersetzlisten As Replace.ErsetzValueForTypeList
        Get
            Return mErsetzlisten
        End Get
        Set(value As Replace.ErsetzValueForTypeList)
            mErsetzlisten = value
        End Set
    End Property
    ''' <summary>
    ''' Stays Nothing until assigned.
    ''' </summary>
    Dim mErsetzlisten As Replace.ErsetzValueForTypeList

    'Koordinaten, welxhe Groeße das MusterTemplate haben soll.
    'Berechnet über die LEite für den Rahmen, die können,
    'wie bei Etiketten, von einem Drucker kommen - d.h. ist vorgegeben.
    'Hier wird also einfach nur der "Zeichenfleck" vorgegeben
    <Browsable(False)>
    Public Property Bounds_MM As RectangleF
        Get
            Return mBounds_MM
        End Get
        Set(value As RectangleF)
            mBounds_MM = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as an all-zero rectangle until a caller sets the drawing area.
    ''' </summary>
    Dim mBounds_MM As New RectangleF

    <Browsable(False)>
    Public Property DrawObjekt As DrawObjekt
        Get
            Return mDrawObjekt
        End Get
        Set(value As DrawObjekt)
            mDrawObjekt = value
        End Set
    End Property
    Dim mDrawObjekt As New DrawObjekt

    <Browsable(False)>
    Public ReadOnly Property DPI As Single
        Get
            ' Reads from Graphics, so this throws while Graphics is still unset. Only the
            ' horizontal resolution is used.
            Return Graphics.DpiX
        End Get
    End Property


    'wird erste im OnDraw-Event gesetzt, wenn sie unbekannt ist
    <Browsable(False)>
    Public Property Graphics As Graphics


End Class
