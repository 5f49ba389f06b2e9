Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports ge = DorraLor.Dx.Infos
Imports Msv = Microsoft.VisualBasic

Namespace Dx.Infos
''' <summary>
''' Serializable base for saved layouts that carry a column list; each array entry must be a
''' concrete subclass, since CLayoutPropsColumnBase is MustInherit.
''' </summary>
<Serializable()>
Public MustInherit Class CLayoutPropsBaseWithColumns
	Inherits AutoLayoutProvider.Infos.PropsToSave
	''' <summary>
	''' Unlike Bands, this array is not created on first access, so it stays Nothing until a value
	''' is assigned.
	''' </summary>
	Public Property Columns() As CLayoutPropsColumnBase()
End Class
<Serializable()>
Public MustInherit Class CLayoutPropsColumnBase
	Inherits AutoLayoutProvider.Infos.PropsToSave
	Public Property ID() As Integer
	Public Property Name() As String
	Public Property Caption() As String
	Public Property VisibleIndex() As Integer
	Public Property FieldName() As String
	Public Property Fixed() As FixedStyle
	Public Property SortMode As ColumnSortMode
	Public Property FilterMode() As ColumnFilterMode
	Public Property Visible() As Boolean
	Public Property Width() As Integer
	''' <summary>
	''' This is the only stored width flag; Anpassen reads and writes it.
	''' </summary>
	Public Property FixedWidth() As Boolean
	Public Property DisplayFormatString() As String
	Public Property FormatType() As FormatType

	''' <summary>
	''' Inverse view of FixedWidth, so setting either property changes the other.
	''' </summary>
	Public Property Anpassen As Boolean
		Get
			Return Not FixedWidth
		End Get
		Set(value As Boolean)
			' For example, setting Anpassen to True stores FixedWidth as False.
			FixedWidth = Not value
		End Set
	End Property
	Public Overrides Function ToString() As String
		' A Name of Nothing joins as an empty string, giving for example ", V=0".
		ToString = Name
		' For example "Price*, V=3": the star means Anpassen is True, so FixedWidth is False.
		If Anpassen Then ToString &= "*"
		ToString &= ", V=" & VisibleIndex
	End Function
End Class
End Namespace
