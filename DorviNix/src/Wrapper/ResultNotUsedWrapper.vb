' Turns an optimization Project's result into flat lists of read-only display rows: unused cuts,
' used blancs, the positions of one package, and the rests of one package or of all packages. Each
' list constructor walks its source collection in order and wraps every item, leaving the list
' empty when the project, result or collection is Nothing. Row properties read the wrapped object
' on every access. Display attributes set captions directly, while ColumnInfoFromReference
' attributes borrow column info from the named source member.
Imports System.ComponentModel.DataAnnotations

Namespace Wrapper
''' <summary>
''' Holds one ResultNotUsedCutWrapper per entry of Project.Result.NotUsedCuts, in source order.
''' </summary>
Public Class ResultNotUsedCutWrapperList
	Inherits List(Of ResultNotUsedCutWrapper)

	Sub New(Project As RensaBex.OptiObjects.Project)
		' Any missing link yields an empty list rather than an exception; for example, a project
		' whose Result has NotUsedCuts = Nothing gives Count 0.
		If Project Is Nothing OrElse Project.Result Is Nothing OrElse Project.Result.NotUsedCuts Is Nothing Then Exit Sub

		For Each NotUsedCut In Project.Result.NotUsedCuts
			Me.Add(New ResultNotUsedCutWrapper(NotUsedCut))
		Next
	End Sub

End Class

<System.ComponentModel.Description("Zuschnitte")>
Public Class ResultNotUsedCutWrapper

	''' <summary>
	''' The entries of NotUsedCuts are held as UsedCut, so this row reuses the UsedCut members even
	''' for unused cuts.
	''' </summary>
	Private ReadOnly UsedCut As RensaBex.Base.UsedCut

	Sub New(UsedCut As RensaBex.Base.UsedCut)
		Me.UsedCut = UsedCut
	End Sub


	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.Base.UsedCut), NameOf(RensaBex.Base.UsedCut.Count))>
	Public ReadOnly Property Count As Integer
		Get
			Return UsedCut.Count
		End Get
	End Property

	<Display(Name:="Pl/St", ShortName:="Pl/St", Description:="")>
	Public ReadOnly Property Dimension As String
		Get
			' Dimension, SourceCutName and Mass all go through SourceCut, so a UsedCut without one
			' fails on these three properties while Count still works.
			With UsedCut.SourceCut
				Return .GetCaptionDimShort()
			End With
		End Get
	End Property

	<Display(Name:="Zuschnitt", ShortName:="Zuschnitt", Description:="")>
	Public ReadOnly Property SourceCutName As String
		Get
			With UsedCut.SourceCut
				' Id and name are joined by a hyphen: Id 7 with NameObject "Door" gives "7-Door".
				Return $"{ .Id}-{ .NameObject}"
			End With
		End Get
	End Property

	<Display(Name:="Mass", ShortName:="Mass", Description:="")>
	Public ReadOnly Property Mass As String
		Get
			With UsedCut.SourceCut
				Return .TextMass
			End With
		End Get
	End Property

	''' <summary>
	''' Combines Count and SourceCutName: Count 3 on the cut above gives "3 x 7-Door".
	''' </summary>
	Public Overrides Function ToString() As String
		Return $"{Count} x {SourceCutName}"
	End Function
End Class


''' <summary>
''' Same pattern as the unused-cut list, over Project.Result.UsedBlancs.
''' </summary>
Public Class ResultUsedBlancWrapperList
	Inherits List(Of ResultUsedBlancWrapper)

	Sub New(Project As RensaBex.OptiObjects.Project)
		' Nothing anywhere along Project, Result or UsedBlancs leaves the list empty.
		If Project Is Nothing OrElse Project.Result Is Nothing OrElse Project.Result.UsedBlancs Is Nothing Then Exit Sub

		For Each usedItem In Project.Result.UsedBlancs
			Me.Add(New ResultUsedBlancWrapper(usedItem))
		Next
	End Sub

End Class


<System.ComponentModel.Description("Rohlinge")>
Public Class ResultUsedBlancWrapper

	Private ReadOnly UsedBlanc As RensaBex.Base.UsedBlanc

	Sub New(UsedBlanc As RensaBex.Base.UsedBlanc)
		Me.UsedBlanc = UsedBlanc
	End Sub


	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.Base.UsedBlanc), NameOf(RensaBex.Base.UsedBlanc.Count))>
	Public ReadOnly Property Count As Integer
		Get
			Return UsedBlanc.Count
		End Get
	End Property

	<Display(Name:="Pl/St", ShortName:="Pl/St", Description:="")>
	Public ReadOnly Property Dimension As String
		Get
			With UsedBlanc.SourceBlanc
				Return .GetCaptionDimShort()
			End With
		End Get
	End Property

	<Display(Name:="Rohling", ShortName:="Rohling", Description:="")>
	Public ReadOnly Property SourceBlancName As String
		Get
			With UsedBlanc.SourceBlanc
				' Unlike the cut rows, only NameObject is shown, without the Id prefix.
				Return $"{ .NameObject}"
			End With
		End Get
	End Property

	<Display(Name:="Mass", ShortName:="Mass", Description:="")>
	Public ReadOnly Property Mass As String
		Get
			With UsedBlanc.SourceBlanc
				Return .TextMass
			End With
		End Get
	End Property

	''' <summary>
	''' Count 2 on a blanc named "Board" gives "2 x Board".
	''' </summary>
	Public Overrides Function ToString() As String
		Return $"{Count} x {SourceBlancName}"
	End Function
End Class


''' <summary>
''' Flattens the positions of every cut in a package into one list.
''' </summary>
Public Class ResultPositionWrapperList
	Inherits List(Of ResultPositionWrapper)

	Sub New(Package As RensaBex.OptiObjects.Package)
		If Package Is Nothing Then Exit Sub

		' Rows follow cut order first, then position order within each cut: cuts with 3 and 1
		' positions give 4 rows, the first three from the first cut.
		For Each ResultCut In Package.Cuts
			AddResultPosition(ResultCut.Positions)
		Next

	End Sub

	''' <summary>
	''' The enumerable overload feeds the single-item overload, so each position becomes exactly one
	''' wrapper.
	''' </summary>
	Private Sub AddResultPosition(ResultPositions As IEnumerable(Of RensaBex.OptiObjects.ResultPosition))
		For Each ResultPosition In ResultPositions
			AddResultPosition(ResultPosition)
		Next
	End Sub

	Private Sub AddResultPosition(ResultPosition As RensaBex.OptiObjects.ResultPosition)
		Me.Add(New ResultPositionWrapper(ResultPosition))
	End Sub
End Class

<System.ComponentModel.Description("Positionen")>
Public Class ResultPositionWrapper

	Private ReadOnly ResultPosition As RensaBex.OptiObjects.ResultPosition

	Sub New(ResultPosition As RensaBex.OptiObjects.ResultPosition)
		Me.ResultPosition = ResultPosition
	End Sub

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.ResultPosition), NameOf(RensaBex.OptiObjects.ResultPosition.Id))>
	Public ReadOnly Property Id As Integer
		Get
			Return ResultPosition.Id
		End Get
	End Property

	<Display(Name:="Zuschnitt", ShortName:="Zuschnitt", Description:="der Zuschnitt dieser Position")>
	Public ReadOnly Property SourceCutName As String
		Get
			' Reached through the position's Owner and its SourceCut, and formatted the same way
			' as ResultNotUsedCutWrapper.SourceCutName.
			With ResultPosition.Owner.SourceCut
				Return $"{ .Id}-{ .NameObject}"
			End With
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.ResultPosition), NameOf(RensaBex.OptiObjects.ResultPosition.Left))>
	Public ReadOnly Property Left As Double
		Get
			Return ResultPosition.Left
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.ResultPosition), NameOf(RensaBex.OptiObjects.ResultPosition.Right))>
	Public ReadOnly Property Right As Double
		Get
			Return ResultPosition.Right
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.ResultPosition), NameOf(RensaBex.OptiObjects.ResultPosition.Top))>
	Public ReadOnly Property Top As Double
		Get
			Return ResultPosition.Top
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.ResultPosition), NameOf(RensaBex.OptiObjects.ResultPosition.Bottom))>
	Public ReadOnly Property Bottom As Double
		Get
			Return ResultPosition.Bottom
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.ResultPosition), NameOf(RensaBex.OptiObjects.ResultPosition.Height))>
	Public ReadOnly Property Height As Double
		Get
			Return ResultPosition.Height
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.ResultPosition), NameOf(RensaBex.OptiObjects.ResultPosition.Width))>
	Public ReadOnly Property Width As Double
		Get
			Return ResultPosition.Width
		End Get
	End Property

	''' <summary>
	''' Forwarded as stored; Width and Height are not swapped here when IsRotated is True.
	''' </summary>
	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.ResultPosition), NameOf(RensaBex.OptiObjects.ResultPosition.IsRotated))>
	Public ReadOnly Property IsRotated As Boolean
		Get
			Return ResultPosition.IsRotated
		End Get
	End Property

	''' <summary>
	''' Delegates to the position's own text.
	''' </summary>
	Public Overrides Function ToString() As String
		Return ResultPosition.ToString()
	End Function
End Class


''' <summary>
''' Collects the rests either of one package or of every package in a project's result.
''' </summary>
Public Class RestWrapperList
	Inherits List(Of RestWrapper)

	Sub New(Project As RensaBex.OptiObjects.Project)
		' Null-conditional access turns a missing Project or Result into Nothing, so the loop is
		' skipped and the list stays empty.
		Dim Packages = Project?.Result?.Packages
		If Packages IsNot Nothing Then
			For Each Package In Packages
				' RestsAll of each package is appended in package order, so rows are grouped by
				' package.
				AddRest(Package.RestsAll)
			Next
		End If
	End Sub

	Sub New(Package As RensaBex.OptiObjects.Package)
		' A Nothing package leaves the list empty.
		If Package Is Nothing Then Exit Sub
		AddRest(Package.RestsAll)
	End Sub

	Private Sub AddRest(Rests As IEnumerable(Of RensaBex.OptiObjects.Rest))
		For Each Rest In Rests
			AddRest(Rest)
		Next
	End Sub
	Private Sub AddRest(Rest As RensaBex.OptiObjects.Rest)
		Me.Add(New RestWrapper(Rest))
	End Sub
End Class


''' <summary>
''' One row per rest; several properties come from the rest's Owner rather than from the rest
''' itself.
''' </summary>
<System.ComponentModel.Description("Reste")>
Public Class RestWrapper

	Private ReadOnly Rest As RensaBex.OptiObjects.Rest

	Sub New(Rest As RensaBex.OptiObjects.Rest)
		Me.Rest = Rest
	End Sub

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.Rest), NameOf(RensaBex.OptiObjects.Rest.Id))>
	Public ReadOnly Property Id As Integer
		Get
			Return Rest.Id
		End Get
	End Property

	''' <summary>
	''' Read from Owner.Id, the same Owner that supplies PackageName, SourceBlancName and Count.
	''' </summary>
	<Display(Name:="Packmuster-Id", ShortName:="Pack\nId", Description:="die Id des Packmusters")>
	Public ReadOnly Property PackageId As Integer
		Get
			Return Rest.Owner.Id
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.Rest), NameOf(RensaBex.OptiObjects.Rest.Left))>
	Public ReadOnly Property Left As Double
		Get
			Return Rest.Left
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.Rest), NameOf(RensaBex.OptiObjects.Rest.Right))>
	Public ReadOnly Property Right As Double
		Get
			Return Rest.Right
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.Rest), NameOf(RensaBex.OptiObjects.Rest.Top))>
	Public ReadOnly Property Top As Double
		Get
			Return Rest.Top
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.Rest), NameOf(RensaBex.OptiObjects.Rest.Bottom))>
	Public ReadOnly Property Bottom As Double
		Get
			Return Rest.Bottom
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.Rest), NameOf(RensaBex.OptiObjects.Rest.Height))>
	Public ReadOnly Property Height As Double
		Get
			Return Rest.Height
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.Rest), NameOf(RensaBex.OptiObjects.Rest.Width))>
	Public ReadOnly Property Width As Double
		Get
			Return Rest.Width
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.Rest), NameOf(RensaBex.OptiObjects.Rest.IsWaste))>
	Public ReadOnly Property IsWaste As Boolean
		Get
			' IsWaste is the only getter here that tolerates a Nothing rest, returning False; the
			' others would throw.
			If Rest Is Nothing Then Return False
			Return Rest.IsWaste
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.Rest), NameOf(RensaBex.OptiObjects.Rest.IsAccordingToParameters))>
	Public ReadOnly Property IsAccordingToParameters As Boolean
		Get
			Return Rest.IsAccordingToParameters
		End Get
	End Property

	<DorraLor.Attr.Daten.ColumnInfoFromReference(GetType(RensaBex.OptiObjects.Rest), NameOf(RensaBex.OptiObjects.Rest.NumberOnPackage))>
	Public ReadOnly Property NumberOnPackage As Integer
		Get
			Return Rest.NumberOnPackage
		End Get
	End Property

	<Display(Name:="Rohling", ShortName:="Rohling", Description:="der Name des Rohlinges, auf dem der Rest liegt")>
	Public ReadOnly Property SourceBlancName As String
		Get
			' Takes two hops, Owner then SourceBlanc, so both must be set for this column to read.
			Return Rest.Owner.SourceBlanc.NameObject
		End Get
	End Property

	<Display(Name:="Packmuster", ShortName:="Pack", Description:="der Name des Packmusters")>
	Public ReadOnly Property PackageName As String
		Get
			Return Rest.Owner.GetName()
		End Get
	End Property

	<Display(Name:="Anzahl", ShortName:="Anz", Description:="Anzahl (= Anzahl des Packmusters, auf dem der Rest entstand)")>
	Public ReadOnly Property Count As Integer
		Get
			' This is the owner's count, not a count of rests: with Owner.Count 5, every rest row
			' of that owner shows 5.
			Return Rest.Owner.Count
		End Get
	End Property

	''' <summary>
	''' Delegates to the rest's own text.
	''' </summary>
	Public Overrides Function ToString() As String
		Return Rest.ToString()
	End Function
End Class
End Namespace
