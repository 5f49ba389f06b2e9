' Holds display settings for a tree view: an image list, a text set and two numeric format
' strings. It is serializable, and its TypeConverter lets a property grid expand it.
Imports System.ComponentModel

Namespace TREE

<Serializable, TypeConverter(GetType(ExpandableObjectConverter))>
Public Class DrawInfos_Tree
    Private mImageList As ImageList
    Private mTexts As CTexts = New CTexts
    ''' <summary>
    ''' These are .NET number format strings. With "0.0" a value of 3.14159 becomes "3.1", and with
    ''' "0.00" a value of 2.5 becomes "2.50".
    ''' </summary>
    Private mFMT_Laengen As String = "0.0"
    Private mFMT_Gain As String = "0.00"

    Public Sub New()
        ' The constructor fills mImageList from a new OptiImages, so a fresh instance already has
        ' images; the setter can replace them later.
        Dim OIs As OptiImages = New OptiImages
        mImageList = OIs.TO_ImageList
    End Sub


    <ComponentModel.Description("ImageList für den Treeview")>
    Public Property ImageList() As ImageList
        Get
            Return Me.mImageList
        End Get
        Set(ByVal value As ImageList)
            Me.mImageList = value
        End Set
    End Property

    <ComponentModel.Description("Texte für den Treeview")>
    Public Property Texts() As CTexts
        Get
            Return Me.mTexts
        End Get
        Set(ByVal value As CTexts)
            Me.mTexts = value
        End Set
    End Property

    <ComponentModel.Description("Format für Längen")>
    Public Property FMT_Laengen As String
        Get
            Return mFMT_Laengen
        End Get
        Set(ByVal value As String)
            mFMT_Laengen = value
        End Set
    End Property

    <ComponentModel.Description("Format für Längen")>
    Public Property FMT_Gain As String
        Get
            Return mFMT_Gain
        End Get
        Set(ByVal value As String)
            mFMT_Gain = value
        End Set
    End Property
  End Class

End Namespace
