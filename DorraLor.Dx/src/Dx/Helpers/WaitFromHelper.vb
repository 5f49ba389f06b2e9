Imports System.ComponentModel
Imports System.Windows.Forms
Imports DevExpress.XtraSplashScreen
Imports DorraLor.Dx.Forms

Namespace Dx.Helpers

	''' <summary>
	''' Hilfsklasse zum Aufrufen von DoRun(...); diese Klasse wartet bei der Ausführung und zeigt in der WaitForm an wie der Status der Ausführung ist.
	''' </summary>
	Public Class WaitFromHelper

		Public Sub New(ParentForm As Form)
			Me.ParentForm = ParentForm
		End Sub

		''' <summary>
		''' Gibt das Formular an, an das die WaitForm angeheftet wird
		''' MUSS AUF Parent sein, ansonst spielt es verrückt, die Auswertung des Locks wird nicht funktionieren!
		''' </summary>
		Public Property ParentForm As Form

		''' <summary>
		''' Gibt an ob das ParentForm disabled werden soll; ist es disabled kommen auch keine Mausereignisse (alle werden ignoriert)!
		''' ACHTUNG: funktioniert nicht richtig und man kommt unter Umständen nicht mehr in die Anwendung.
		''' </summary>
		Public Property ParentFormDisablen As Boolean = False

		''' <summary>
		''' Gibt den Anzuzeigenden Titel / Überschrift an.
		''' </summary>
		Public Property Caption As String = "Bitte warten ..."


		''' <summary>
		''' Gibt die Description der WaitForm an.
		''' </summary>
		Public Property Description As String = "Daten werden bearbeitet ..."

		''' <summary>
		''' Schliesst die WaitForm und bricht die Bearbeitungen ab wenn abgebrochen wird
		''' So ist es möglich ein Dlg wieder ganz norma anzeigen zu lassen
		''' </summary>
		Public Property CloseWaitFormWhenCanceled As Boolean = False

		''' <summary>
		'''Lokales Property zum Arbeiten mit WithEvents
		''' </summary>
		Private WithEvents Locker As fWaitForm.Locker

		Private SplashScreenManager1 As SplashScreenManager


		''' <summary>
		''' Stellt die Wait-GUI dar und blockt die davorliegende GUI.
		''' </summary>
		''' <param name="Action">Action: Aufzurufende Methode; Parameter (WaitForm, der Ressource, Args)</param>
		''' <param name="Locker">Locker, mit der die Action bzw. die eingesetzten Rescourcen abbrechbar gemacht werden können.</param>
		''' <param name="Args">Argument die an Acion übergeben werden.</param>
		Public Sub DoRun(Of Targs)(
			  ByVal Action As Action(Of fWaitForm.Locker, Targs),
			  ByVal Locker As fWaitForm.Locker, ByVal Args As Targs)

			' The parent is disabled first. CloseWaitForm in the Finally block re-enables it,
			' whether Action returns or throws.
			DoEnablenParentForm(False)

			' Assigning the WithEvents field subscribes to this locker's PropertyChanged, which
			' lets a cancel close the form.
			Me.Locker = Locker

			' A new manager is created per call, and the field always refers to the latest run,
			' which CloseWaitForm acts on.
			SplashScreenManager1 = New SplashScreenManager(ParentForm, GetType(fWaitForm), True, True, True)

			Try
				' zauberet sie rein oder lässt sie sich rein zaubern
				SplashScreenManager1.ShowWaitForm()

				'Description ausgegben wird, sonst nicht wird, wenn hier nicht definiert!
				SplashScreenManager1.SetWaitFormCaption(Caption)
				SplashScreenManager1.SetWaitFormDescription(Description)

				' wird gebraucht, Locker übergeben, ermöglicht von aussen den Zugriff auf das Locker Objekt -> Locker.IsCanceled
				SplashScreenManager1.SendCommand(fWaitForm.WaitFormCommand.SendLocker, Locker)


				Action(Locker, Args)
			Catch ex As Exception
				' Rethrows with the original stack trace; the Finally block still closes the form
				' before the exception leaves.
				Throw
			Finally
				CloseWaitForm()
			End Try

		End Sub

		''' <summary>
		''' Schließt die für diesen Prozess verwendete (erzeugte) Waitform.
		''' </summary>
		Public Sub CloseWaitForm()
			Try
				' Closes only a visible form, so a second call after a cancel finds it gone and
				' skips the close. Before any DoRun the field is Nothing. The Catch swallows that
				' exception, and the parent is still re-enabled.
				If SplashScreenManager1.IsSplashFormVisible Then
					SplashScreenManager1.CloseWaitForm()
				End If
			Catch ex As Exception
				' Es wurde ein ObjectDisposedException bei SplashScreenManager1.IsSplashFormVisible abgefangen
			End Try
			DoEnablenParentForm(True)
		End Sub


		Private Sub DoEnablenParentForm(Enabled As Boolean)

			' With ParentFormDisablen False, the parent's Enabled state is never touched.
			If Not ParentFormDisablen Then
				Exit Sub
			End If

			' When called off the UI thread, the change is posted to the UI thread and this call
			' returns without waiting for it.
			If ParentForm.InvokeRequired Then
				ParentForm.BeginInvoke(
						Sub()
							DoEnablenParentForm(Enabled)
						End Sub)

				Exit Sub
			End If

			ParentForm.Enabled = Enabled

		End Sub

		Private Sub Locker_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles Locker.PropertyChanged

			' Runs on any locker property change. The form closes only when both flags are True.
			' Closing it does not stop Action, which has to check the locker itself.
			If Locker.IsCanceled And CloseWaitFormWhenCanceled Then
				CloseWaitForm()
			End If

		End Sub


	End Class

End Namespace
