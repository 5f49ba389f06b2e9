' Flattens the calculated result of an OptiOnlineProject into three project-wide lists of rests,
' guillotine snips and result positions. Each list is gathered by walking every package in
' CalcProject.Result.Packages in order. A list is built on first read and then cached, so later
' changes to the project are not reflected. When Project or its CalcProject is Nothing, the list
' is empty rather than Nothing.
Imports RensaBex.OptiObjects

Namespace Reports.Helpers


	Public Class TotalLists

		''' <summary>
		''' Read only lazily through CalcProject, so whatever calculation exists at the first
		''' property read is what gets cached.
		''' </summary>
		Private Project As OptiOnlineProject

#Region " Constructors / Destructors "

		Public Sub New(Project As OptiOnlineProject)
			Me.Project = Project
		End Sub

#End Region

#Region " Properties "

		''' <summary>
		''' Nothing means "not yet built"; once built, even an empty list is kept and never rebuilt.
		''' </summary>
		Private _TotalRests As List(Of RensaBex.OptiObjects.Rest) = Nothing
		Public ReadOnly Property TotalRests As List(Of RensaBex.OptiObjects.Rest)
			Get
				If Me._TotalRests Is Nothing Then
					Me._TotalRests = New List(Of RensaBex.OptiObjects.Rest)

					Dim POProject As RensaBex.OptiObjects.Project = Project?.CalcProject
					If POProject IsNot Nothing Then
						For Each Package As RensaBex.OptiObjects.Package In POProject.Result.Packages
							' Only the package's RestsAccordingToParameters are collected,
							' appended package by package.
							For Each Rest As RensaBex.OptiObjects.Rest In Package.RestsAccordingToParameters
								Me._TotalRests.Add(Rest)
							Next
						Next
					End If
				End If
				Return Me._TotalRests
			End Get
		End Property

		Private _TotalSnips As List(Of RensaBex.OptiObjects.GuillotineSnip) = Nothing
		Public ReadOnly Property TotalSnips As List(Of RensaBex.OptiObjects.GuillotineSnip)
			Get
				If Me._TotalSnips Is Nothing Then
					Me._TotalSnips = New List(Of RensaBex.OptiObjects.GuillotineSnip)

					Dim POProject As RensaBex.OptiObjects.Project = Project?.CalcProject
					If POProject IsNot Nothing Then
						For Each Package As RensaBex.OptiObjects.Package In POProject.Result.Packages
							For Each Snip As RensaBex.OptiObjects.GuillotineSnip In Package.GuillotineSnips
								Me._TotalSnips.Add(Snip)
							Next
						Next
					End If
				End If
				Return Me._TotalSnips
			End Get
		End Property
		Private _TotalPositions As List(Of RensaBex.OptiObjects.ResultPosition) = Nothing
		Public ReadOnly Property TotalPositions As List(Of RensaBex.OptiObjects.ResultPosition)
			Get
				If Me._TotalPositions Is Nothing Then
					Me._TotalPositions = New List(Of RensaBex.OptiObjects.ResultPosition)

					Dim POProject As RensaBex.OptiObjects.Project = Project?.CalcProject
					If POProject IsNot Nothing Then
						For Each Package As RensaBex.OptiObjects.Package In POProject.Result.Packages
							' Positions sit two levels down, under each package's cuts and then
							' each cut's placed positions.
							For Each ResC As RensaBex.OptiObjects.ResultCut In Package.Cuts
								For Each Pos As RensaBex.OptiObjects.ResultPosition In ResC.Positions
									Me._TotalPositions.Add(Pos)
								Next
							Next
						Next
					End If
				End If
				Return Me._TotalPositions
			End Get
		End Property

#End Region

	End Class
End Namespace
