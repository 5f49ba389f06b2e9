' Supplies a country lookup built from the platform's region data. The constructor picks which
' RegionInfo properties serve as the stored value, the displayed text and the visible columns, and
' GetDataSource returns the matching RegionInfo list. Regions come from every specific culture,
' are made unique by English name, sorted by display name, and lose any entry whose two-letter
' code begins with a digit. The member names set in the constructor must be RegionInfo property
' names, since the lookup reads them from the objects GetDataSource returns.
Imports System.Globalization
Imports DorraLor.En.Dx
Imports DorraLor.Flexlib
Imports DorraLor.Ex
Imports DorraLor.Extensions

Namespace Attributes
    ''' <summary>
    ''' Eine List der Länder
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Parameter)>
    Public Class RepositoryItemCountryCodeAttribute
        Inherits RepositoryItemLookUpAttribute

        ''' <summary>
        ''' Each member stands for one RegionInfo property, and GetPropName and the constructor's
        ''' column switch map it to the same property name.
        ''' </summary>
        Public Enum ModeEnum
            ''' <summary>
            ''' der zweibuchstabige Name
            ''' </summary>
            TwoLetter
            ''' <summary>
            ''' der dreibuchstabige Name
            ''' </summary>
            ThreeLetter
            ''' <summary>
            ''' der volle englische Ländername
            ''' </summary>
            EnglishName
            ''' <summary>
            ''' der volle Ländername von der Plattform
            ''' </summary>
            DisplayName
        End Enum

        ''' <summary>
        ''' RepositoryItemCountryCodeAttribute
        ''' </summary>
        ''' <param name="ModeValueMember">was als Wert gespeichert werden sollte</param>
        Public Sub New(ModeValueMember As ModeEnum)
            ' Stores the chosen property, shows DisplayName, and gets the default single
            ' DisplayName column.
            Me.New(ModeValueMember, ModeEnum.DisplayName, Nothing)
        End Sub
        ''' <summary>
        ''' RepositoryItemCountryCodeAttribute
        ''' </summary>
        ''' <param name="ModeValueMember">was als Wert gespeichert werden sollte</param>
        ''' <param name="ModeDisplayMember">was zur Anzeige kommen soll</param>
        Public Sub New(ModeValueMember As ModeEnum, ModeDisplayMember As ModeEnum, ColumnsToShow As ModeEnum())
            Me.LookUpInfos.ValueMember = GetPropName(ModeValueMember)
            Me.LookUpInfos.DisplayMember = GetPropName(ModeDisplayMember)
            ' A missing column list and an empty one end alike, with a single DisplayName column.
            ' Each listed entry adds one column in list order, so a repeated entry calls Add
            ' again, and EnglishName and DisplayName both carry the caption Name.
            If ColumnsToShow Is Nothing Then ColumnsToShow = {}
            If ColumnsToShow.Count = 0 Then ColumnsToShow = {ModeEnum.DisplayName}
            For Each tsh As ModeEnum In ColumnsToShow
                Select Case tsh
                    Case ModeEnum.TwoLetter
                        LookUpInfos.LookUpFelder.Add("TwoLetterISORegionName", "Iso2", 50, "", FormatType.None, ColumnSortOrder.None, HorzAlignment.Default)
                    Case ModeEnum.ThreeLetter
                        LookUpInfos.LookUpFelder.Add("ThreeLetterISORegionName", "Iso3", 50, "", FormatType.None, ColumnSortOrder.None, HorzAlignment.Default)
                    Case ModeEnum.EnglishName
                        LookUpInfos.LookUpFelder.Add("EnglishName", "Name", 200, "", FormatType.None, ColumnSortOrder.None, HorzAlignment.Default)
                    Case ModeEnum.DisplayName
                        LookUpInfos.LookUpFelder.Add("DisplayName", "Name", 200, "", FormatType.None, ColumnSortOrder.None, HorzAlignment.Default)
                End Select
            Next
        End Sub
        Private Function GetPropName(Mode As ModeEnum) As String
            Select Case Mode
                Case ModeEnum.TwoLetter
                    Return "TwoLetterISORegionName"
                Case ModeEnum.ThreeLetter
                    Return "ThreeLetterISORegionName"
                Case ModeEnum.EnglishName
                    Return "EnglishName"
                Case ModeEnum.DisplayName
                    Return "DisplayName"
                ' A value outside the four members yields an empty member name.
                Case Else
                    Return ""
            End Select
        End Function

        Public Overrides Function GetDataSource() As ICollection
            Dim cultures As CultureInfo() = CultureInfo.GetCultures(CultureTypes.SpecificCultures)
            ' Several cultures share one region, e.g. de-CH and fr-CH both give Switzerland, and
            ' Distinct keeps the first region for each EnglishName.
            Dim regions = (From ci In cultures Select New RegionInfo(ci.Name)).Distinct(New RegionInfoComparer)

            ' Regions whose two-letter code starts with a digit are numeric area codes rather than
            ' countries, so they are dropped; sorting before filtering gives the same order.
            Dim regionsFilter = From r In regions
                                Order By r.DisplayName
                                Where Not r.TwoLetterISORegionName(0).IsDigit

            Return New List(Of RegionInfo)(regionsFilter)

        End Function

        Private Class RegionInfoComparer
            Implements IEqualityComparer(Of RegionInfo)
            Public Function Equals(x As RegionInfo, y As RegionInfo) As Boolean Implements IEqualityComparer(Of RegionInfo).Equals
                Return x.EnglishName = y.EnglishName
            End Function

            Public Overrides Function GetHashCode() As Integer
                Return 0
            End Function

            ''' <summary>
            ''' Every RegionInfo hashes to 0, so Distinct decides by Equals, comparing EnglishName
            ''' against each region kept so far.
            ''' </summary>
            Public Overloads Function GetHashCode(obj As RegionInfo) As Integer Implements IEqualityComparer(Of RegionInfo).GetHashCode
                Return 0
            End Function
        End Class
    End Class
End Namespace
