' Defines grid lookup attributes for choosing a text encoding. GetDataSource wraps every encoding
' reported by Encoding.GetEncodings in a MyEncodingInfo, sorted by name, and the wrapper exposes
' the columns of the lookup grid. The abstract base uses Caption as display text and takes the
' value member from its subclass. RepositoryItemEncodingName stores the encoding name, and
' RepositoryItemEncodingCodePage stores the code page number.
Imports DorraLor.Attributes
Imports System
Imports System.ComponentModel.DataAnnotations
Imports System.Text

Namespace Attributes

    <AttributeUsage(AttributeTargets.Parameter Or AttributeTargets.Property)>
    Public MustInherit Class RepositoryItemEncoding
        Inherits RepositoryItemGridLookUpAttribute

        Public Class MyEncodingInfo
            ''' <summary>
            ''' Shared by all instances and writable, so adding a code page marks it as favourite
            ''' everywhere.
            ''' </summary>
            Shared Property Favorits As New List(Of Integer)

            Shared Sub New()
                ' The shared constructor runs once before the class is first used, after the
                ' initializer has created the list.
                Favorits.AddRange({65000, 65001, 1250, 1252, 850, 852})
            End Sub

            Public Sub New(EncodingInfo As EncodingInfo)
                Me.EncodingInfo = EncodingInfo
            End Sub

            Property EncodingInfo As EncodingInfo

            <Attr.Daten.ColumnInfo>
            <DisplayAttribute(
                Name:="Anzeige",
                ShortName:="",
                Description:="Die für Menschen lesbare Beschreibung der Codierung.")>
            ReadOnly Property DisplayName As String
                Get
                    Return EncodingInfo.DisplayName
                End Get
            End Property

            <Attr.Daten.ColumnInfo>
            <DisplayAttribute(
                Name:="Name",
                ShortName:="",
                Description:="Ruft den bei der Internet Assigned Numbers Authority (IANA) registrierten Namen für die Codierung ab. (Weitere Informationen zur IANA finden Sie unter www.iana.org.)")>
            ReadOnly Property Name As String
                Get
                    Return EncodingInfo.Name
                End Get
            End Property

            <Attr.Daten.ColumnInfo>
            <DisplayAttribute(
                Name:="CodePage",
                ShortName:="",
                Description:="Die Codepage-ID der Codierung.")>
            ReadOnly Property CodePage As Integer
                Get
                    Return EncodingInfo.CodePage
                End Get
            End Property

            <Attr.Daten.ColumnInfo>
            <DisplayAttribute(
                Name:="Caption",
                ShortName:="",
                Description:="")>
            ReadOnly Property Caption As String
                Get
                    ' Example: code page 1252 with display name X gives "1252 - X".
                    Return String.Format("{0} - {1}", CodePage, DisplayName)
                End Get
            End Property

            <Attr.Daten.ColumnInfo>
            <DisplayAttribute(
                Name:="Favorit",
                ShortName:="Fav",
                Description:="gibt an, ob die CodePage ein Favorit ist")>
            ReadOnly Property Favorit As Boolean
                Get
                    ' True only when the code page is in the shared Favorits list.
                    Return Favorits.Contains(CodePage)
                End Get
            End Property
        End Class

        Public Overrides Function GetDataSource() As ICollection

            ' The list is rebuilt on every call, so each call returns a new collection.
            Dim EIA As EncodingInfo() = Encoding.GetEncodings
            ' Sorted by the Name property using the default string ordering.
            Dim EIAo = From ei In EIA Order By ei.Name
            Dim L As New List(Of MyEncodingInfo)
            For Each ei As EncodingInfo In EIAo
                L.Add(New MyEncodingInfo(ei))
            Next

            Return L

        End Function


        ''' <summary>
        ''' ValueMember is expected to name a MyEncodingInfo property, as both subclasses do with
        ''' Name or CodePage.
        ''' </summary>
        Public Sub New(ByVal ValueMember As String)
            GridLookUpInfos.DisplayMember = "Caption"
            GridLookUpInfos.ValueMember = ValueMember
            Dim T As Type = GetType(MyEncodingInfo)
            ' GetProperty returns Nothing for a name the type lacks, so these strings must match
            ' the property names exactly.
            GridLookUpInfos.LookUpFelder.Add(T.GetProperty("Name"), 150)
            GridLookUpInfos.LookUpFelder.Add(T.GetProperty("DisplayName"), 150)
            GridLookUpInfos.LookUpFelder.Add(T.GetProperty("CodePage"), 100)
            GridLookUpInfos.LookUpFelder.Add(T.GetProperty("Favorit"), 50)
        End Sub


    End Class

    Public Class RepositoryItemEncodingName
        Inherits RepositoryItemEncoding
        Public Sub New()
            MyBase.New("Name")
        End Sub
    End Class

    Public Class RepositoryItemEncodingCodePage
        Inherits RepositoryItemEncoding
        Public Sub New()
            MyBase.New("CodePage")
        End Sub
    End Class

End Namespace
