' Supplies the rows for a label report, with one row type per placed cut position and one per
' rest. Both row types share columns derived from the owning package and its source blank.
' Creating a LabelReport raises the shared NeedLabelReportData event with the new instance as
' sender. The two lists start empty and are filled only by the handlers of that event. Each row
' reaches its package by its own path, either ResultPosition to its cut to the cut's package, or
' Rest to its owner. The base class builds the material, gain, dimension and numbering columns on
' top of that PM property.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel
Imports RensaBex.OptiObjects
Imports RensaBex.Base
Imports IOptiObjects
Imports CodeProtection
Imports RensaBex
Imports DorraLor.Attributes
Imports DorraLor.Attr.Daten
Imports DorraLor.En.Dx
Imports DorraLor.Attr

Namespace Reports
	Public Class LabelReport
		Inherits ReportDataSources

#Region "Events"
		''' <summary>
		''' This event is Shared, so every attached handler receives every new LabelReport; with no
		''' handler the lists stay empty.
		''' </summary>
		Public Shared Event NeedLabelReportData As EventHandler

#End Region

#Region "Properties"
		''' <summary>
		''' Created with the instance and read-only, so handlers add rows to this list rather than
		''' replacing it.
		''' </summary>
		Public ReadOnly Property ResultCutList As New List(Of ResultCutLabel)

		Public ReadOnly Property ResultRestList As New List(Of RestLabel)
#End Region

#Region "Constructor"
		Public Sub New()
			' Raised after the property initializers have run, so both lists already exist when
			' handlers receive the sender.
			RaiseEvent NeedLabelReportData(Me, EventArgs.Empty)
		End Sub


#End Region

#Region "ReportClasses"


		''' <summary>
		''' Subclasses supply only PM, Bottom, ItemName and TextSizeOrLength; every other column is
		''' derived from PM and its SourceBlanc.
		''' </summary>
		Public MustInherit Class LabelReportDataItem
			' nummer in liste, anzahl in liste, Anzahl Teile in Pg (wenn Cut), Größe, Name (Cut Name , Stange) 
			' Text: 1/42 

#Region "properties"

			Public MustOverride ReadOnly Property PM As Package
			Public MustOverride ReadOnly Property Bottom As Double
			Public MustOverride ReadOnly Property ItemName As String
			Public MustOverride ReadOnly Property TextSizeOrLength As String


			''' <summary>
			''' Nothing in this class computes NumberInList or CountInList; both are set by whoever
			''' fills the list.
			''' </summary>
			<Display(Name:="Nr", ShortName:="Nr\nListe",
		Description:="Nummer in dieser Liste")>
			<CanSort>
			Public Property NumberInList As Integer


			<Display(Name:="Anzahl", ShortName:="Anz\nListe",
		Description:="Anzahl in dieser Liste")>
			<CanSort>
			Public Property CountInList As Integer


			Public ReadOnly Property Blanc As SourceBlanc
				Get
					Return Me.PM.SourceBlanc
				End Get
			End Property
			''' <summary>
			''' Passed on to the size formatter, so the text depends on whether the blank is
			''' calculated one-dimensionally.
			''' </summary>
			Public ReadOnly Property IsDim1 As Boolean
				Get
					Return Me.Blanc.CalculationDimension = TypDimensionEnum.OneDimensional
				End Get
			End Property

			<Display(Name:="Nr/Anzahl", ShortName:="Nr\nAnzahl",
		Description:="Text für Nummer und Anzahl in Liste")>
			<CanSort>
			Public ReadOnly Property TextNumberCount As String
				Get
					' For example, NumberInList 3 and CountInList 10 give "3/10".
					Return $"{NumberInList}/{CountInList}"
				End Get
			End Property


			<Display(Name:="PmId", ShortName:="Pm\nId",
		Description:="Packmuster (Id)")>
			<CanSort>
			Public ReadOnly Property PgId As Integer
				Get
					Return Me.PM.Id
				End Get
			End Property


			<Display(Name:="Material",
		Description:="Material")>
			<CanSort>
			Public ReadOnly Property MaterialKey As String
				Get
					Return Me.Blanc.MaterialKey
				End Get
			End Property


			<Display(Name:="Ausbeute PM", ShortName:="Ausb\nin Pg",
		Description:="Ausbeute des Packmusters in Prozent")>
			<CanSort>
			<DorraLor.Attr.Daten.Format(DisplayFormat:="n2", FormatType:=DorraLor.En.Dx.FormatType.Numeric)>
			Public ReadOnly Property PgGainPercent As Double
				Get
					Return Me.PM.GainInfo.GainProz
				End Get
			End Property


			<Display(Name:="Typ Optimierung", ShortName:="Typ\nOpti",
			Description:="Optimierungsty (Platte/Stangen)")>
			Public ReadOnly Property TypDimension As TypDimensionEnum
				Get
					Return Me.Blanc.CalculationDimension
				End Get
			End Property
#End Region
		End Class

		Public Class ResultCutLabel
			Inherits LabelReportDataItem


			''' <summary>
			''' ResultPosition must be set before this or any derived member is read, because Rc is
			''' the position's owning cut and both PM and SC follow from Rc.
			''' </summary>
			Public ReadOnly Property Rc As ResultCut
				Get
					Return Me.ResultPosition.Owner
				End Get
			End Property
			Public ReadOnly Property SC As SourceCut
				Get
					Return Me.Rc.SourceCut

				End Get
			End Property

			Public Overrides ReadOnly Property PM As Package
				Get
					Return Me.Rc.Owner
				End Get
			End Property

			Public Property ResultPosition As ResultPosition

			<Display(Name:="Größe/Länge",
			Description:="Größe (Platten), Länge (Stangen)")>
			Public Overrides ReadOnly Property TextSizeOrLength As String
				Get
					' Height and width come from the source cut, not from the placed position.
					Return RensaBex.FktAllg.GetTextSizeOrLength(Me.SC.Height, Me.SC.Width, Me.IsDim1, False)
				End Get
			End Property


			<Display(Name:="Name")>
			<CanSort>
			Public Overrides ReadOnly Property ItemName As String
				Get
					Return Me.SC.NameObject
				End Get
			End Property


			<Display(Name:="unten")>
			<CanSort>
			Public Overrides ReadOnly Property Bottom As Double
				Get
					Return Me.ResultPosition.Bottom
				End Get
			End Property


			<Display(Name:="Anzahl auf Packmuster", ShortName:="Anz\nPm",
		Description:="Anzahl auf Packmuster")>
			Public ReadOnly Property CountAtPg As Integer
				Get
					' Counts all positions of the owning cut, so every label of the same cut shows
					' the same value.
					Return Me.Rc.Positions.Count
				End Get
			End Property


			<Display(Name:="CutId", ShortName:="Id\nCut",
		Description:="die Id des Zuschnittes (in den Ausgangsdaten)")>
			<CanSort>
			Public ReadOnly Property SourceCutId As Integer
				Get
					Return Me.SC.Id
				End Get
			End Property
		End Class
		Public Class RestLabel
			Inherits LabelReportDataItem

			''' <summary>
			''' Must be set before any other member is read, since PM, size, name and position all
			''' come from it.
			''' </summary>
			Public Property Rest As Rest

			Public Overrides ReadOnly Property PM As Package
				Get
					Return Me.Rest.Owner
				End Get
			End Property


			<Display(Name:="Größe/Länge",
			Description:="Größe (Platten), Länge (Stangen)")>
			Public Overrides ReadOnly Property TextSizeOrLength As String
				Get
					Return RensaBex.FktAllg.GetTextSizeOrLength(Me.Rest.Height, Me.Rest.Width, Me.IsDim1, False)
				End Get
			End Property


			<Display(Name:="Name")>
			<CanSort>
			Public Overrides ReadOnly Property ItemName As String
				Get
					' For example, a rest with Id 7 is named "Rest 7".
					Return $"Rest {Me.Rest.Id}"
				End Get
			End Property


			<Display(Name:="unten")>
			<CanSort>
			Public Overrides ReadOnly Property Bottom As Double
				Get
					Return Me.Rest.Bottom
				End Get
			End Property


			<Display(Name:="RestId", ShortName:="Id\nRest")>
			<CanSort>
			Public ReadOnly Property RestId As Integer
				Get
					Return Me.Rest.Id
				End Get
			End Property
		End Class

#End Region

	End Class
End Namespace
