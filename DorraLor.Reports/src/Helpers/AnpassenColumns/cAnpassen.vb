' Keeps a target total width and a column adjustment mode for a column collection and passes both
' to it. The collection asks for the two values through its NeedInfo event. After SetAktiv has
' made the collection active, each reported change to either value makes the collection adjust its
' columns again through DoAnpassenAbsolut.
Imports DorraLor.Helpers

Namespace Helpers.AnpassenColumns
''' <summary>
''' Wenn ModeColumnAnpassen = Manuell ist ein andere Zuweisung in Column nötig
''' </summary>
Public Class cAnpassen(Of T As cColumn)
  Inherits PropertyChangedBase

  ''' <summary>
  ''' Because the field is WithEvents, assigning a new collection through the Columns setter moves
  ''' the NeedInfo handler to it. The setter raises no PropertyChanged, so nothing is adjusted by
  ''' the swap itself.
  ''' </summary>
  Private WithEvents mColumns As New cColumns(Of T)
  Private mModeColumnAnpassen As ModeColumnAnpassen = ModeColumnAnpassen.RelativZuAktBreite
  Private mGesamtBreite As Double

  Public Property Columns As cColumns(Of T)
    Get
      Return mColumns
    End Get
    Set(value As cColumns(Of T))
      mColumns = value
    End Set
  End Property

  Public Property ModeColumnAnpassen As ModeColumnAnpassen
    Get
      Return mModeColumnAnpassen
    End Get
    Set(value As ModeColumnAnpassen)
      SetValue(mModeColumnAnpassen, value, NameOf(ModeColumnAnpassen))
    End Set
  End Property

  Public Property GesamtBreite As Double
    Get
      Return mGesamtBreite
    End Get
    Set(value As Double)
      SetValue(mGesamtBreite, value, NameOf(GesamtBreite))
    End Set
  End Property

#Region "Methoden"

  Private ReadOnly Property IsAktiv As Boolean
    Get
      Return Columns.IsAktiv
    End Get
  End Property

  Private Sub cAnpassen_PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Handles MyBase.PropertyChanged
    ' Before activation, changes to the width or mode are only stored and no columns are adjusted.
    If IsAktiv = False Then
      Exit Sub
    End If
    Select Case e.PropertyName
      Case NameOf(GesamtBreite), NameOf(ModeColumnAnpassen)
        Columns.DoAnpassenAbsolut(True)
    End Select
  End Sub

  Public Sub SetAktiv()
    ' GesamtBreite is set while the collection may still be inactive, so the handler above returns
    ' early. Swapping these two lines would adjust the columns during activation.
    GesamtBreite = Columns.GetTotal(True)
    Columns.IsAktiv = True
  End Sub

  Private Sub mColumns_NeedInfo(Sender As cColumns(Of T), e As eNeedInfo) Handles mColumns.NeedInfo
    ' The collection pulls these values on demand instead of keeping its own copies.
    e.GesamtBreite = GesamtBreite
    e.ModeColumnAnpassen = Me.ModeColumnAnpassen
  End Sub

#End Region

End Class
End Namespace
