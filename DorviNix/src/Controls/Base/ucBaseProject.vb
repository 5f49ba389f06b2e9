' Displays a Project and refreshes lazily. Assigning a different Project, or changing
' CurrentPaintState, sets IsPending, and its True setter runs DoCheckMustRefresh. A refresh
' happens only after the first runtime load, while the update counter is inactive and the control
' is visible. Otherwise it waits and is retried on first visibility, on VisibleChanged, after load
' and when the counter turns inactive. Overrides of DoRefreshReal must call the base to record the
' key and clear IsPending.
Imports System.ComponentModel

Namespace Controls.Base
''' <summary>
''' ucBaseProject
''' </summary>
Public Class UcBaseProject
	Inherits UcBase
	Implements INotifyPropertyChanged

	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	Friend Sub OnPropertyChanged(PropName As String)
		RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(PropName))
	End Sub


	''' <summary>
	''' BeginUpdate and EndUpdate drive it through Plus and Minus; its ChangedActiv event retries a
	''' deferred refresh.
	''' </summary>
	Private WithEvents CounterBegEndUpdate As New DorraLor.Helpers.CounterActiv("BegEndUpdate")
	Private _IsPending As Boolean
	Private _CurrentPaintState As Integer = 0
	Private ProjectKey_LastRefresh As Guid = Guid.NewGuid()

	Sub New()
		InitializeComponent()
	End Sub

	''' <summary>
	''' Bei IsPending = True soll ein Refresh durchgeführt werden
	''' </summary>
	Public Property IsPending As Boolean
		Get
			Return _IsPending
		End Get
		Set(value As Boolean)
			_IsPending = value
			' Only True triggers the check. Assigning True again while already pending checks
			' again, and assigning False never refreshes.
			If _IsPending Then DoCheckMustRefresh()
		End Set
	End Property

	''' <summary>
	''' Zeigt an, ob ein Refresh des Inhaltes der Oberfläche nötig ist
	''' </summary>
	Protected Friend Property CurrentPaintState As Integer
		Get
			Return _CurrentPaintState
		End Get
		Set(value As Integer)
			Dim MustSet As Boolean = False
			' Only a real change marks a refresh: 0 to 0 does nothing, while 0 to 1 sets
			' IsPending.
			If _CurrentPaintState <> value Then MustSet = True
			_CurrentPaintState = value
			If MustSet Then
				IsPending = True
			End If
		End Set
	End Property

	''' <summary>
	''' Benötigter Key für refresh
	''' </summary>
	''' <remarks>So ist es möglich zu vergleichen, ob Refresh wirklich nötig</remarks>
	Public ReadOnly Property ProjectKey_Current As Guid
		Get
			If Project Is Nothing Then Return Guid.Empty
			Return Project.ObjectKey
		End Get
	End Property
	''' <summary>
	''' Das Projekt, das dargestellt werden soll.
	''' </summary>
	<System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
	Public Overridable Property Project As RensaBex.OptiObjects.Project
		Get
			Return _Project
		End Get
		Set(value As RensaBex.OptiObjects.Project)
			' Reference comparison: assigning the same instance raises no PropertyChanged and
			' schedules no refresh.
			If _Project Is value Then Exit Property
			_Project = value
			OnPropertyChanged(NameOf(Project))
			IsPending = True
		End Set
	End Property
	Private _Project As RensaBex.OptiObjects.Project

	Private Sub DoCheckMustRefresh()
		' Before the first runtime load nothing refreshes; the LoadFirstRuntimeAfter handler
		' repeats this check later.
		If Not Me.IsLoadedFirstRuntime Then Exit Sub
		If CounterBegEndUpdate.IsActiv Then Exit Sub
		If Visible Then
			If IsPending Then
				If Not CounterBegEndUpdate.IsActiv Then
					DoRefresh()
				End If
			End If
		End If
	End Sub

	Private Sub DoRefresh()
		Dim CtlName As String = Me.GetType.Name
		If Me.Visible Then
			' Exceptions from DoRefreshReal are rethrown, so they reach whoever set Project,
			' IsPending or CurrentPaintState.
			Try
				Try
					DoRefreshReal()
				Catch ex As Exception
					Throw
				End Try
			Finally
			End Try
		End If
	End Sub

	Protected Overridable Sub DoRefreshReal()
		ProjectKey_LastRefresh = ProjectKey_Current
		' Clearing the flag does not re-enter DoCheckMustRefresh, since the setter only checks on
		' True.
		IsPending = False
	End Sub

	Private Sub UcBaseProject_VisibleFirstRuntimeAfter(Sender As DorraLor.Dx.Controls.Base.ucBaseDx, e As EventArgs) Handles Me.VisibleFirstRuntimeAfter
		DoCheckMustRefresh()
	End Sub
	Private Sub UcBaseProject_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
		DoCheckMustRefresh()
	End Sub

	Public Sub BeginUpdate()
		CounterBegEndUpdate.Plus()
	End Sub
	Public Sub EndUpdate()
		CounterBegEndUpdate.Minus()
	End Sub
	Private Sub CounterBegEndUpdate_ChangedActiv(sender As Object, e As EventArgs) Handles CounterBegEndUpdate.ChangedActiv
		If Not CounterBegEndUpdate.IsActiv Then DoCheckMustRefresh()
	End Sub
	Private Sub UcBaseProject_LoadFirstRuntimeAfter(sender As Object, e As EventArgs) Handles MyBase.LoadFirstRuntimeAfter
		DoCheckMustRefresh()
	End Sub

End Class
End Namespace
