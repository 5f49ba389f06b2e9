Namespace Helpers
''' <summary>
''' Default texts for the layout menu and messages. GetReplacecCaptionText replaces every
''' "[Caption]" with the layout's caption, so a text without the placeholder is shown unchanged.
''' </summary>
Public Class cTexts
    Public Property Layout As String = "Layout"
    ''' <summary>
    ''' Kontextmenü Item: Layoutladen
    ''' </summary>
    Public Property MenuCaptionLayoutLoad As String = "Layout laden [Caption]"
    ''' <summary>
    ''' Kontextmenü Item: Layoutspeichern
    ''' </summary>
    Public Property MenuCaptionLayoutSave As String = "Layout speichern [Caption]"
    ''' <summary>
    ''' Kontextmenü Item: Layoutlöschen
    ''' </summary>
    Public Property MenuCaptionLayoutDelete As String = "Layout löschen [Caption]"
    ''' <summary>
    ''' Kontextmenü Item: Layoutspeichern (incl. SubItems)
    ''' </summary>
    Public Property MenuCaptionLayoutSaveAll As String = "Layout speichern [Caption] (incl. SubItems)"

    ''' <summary>
    ''' Bestätigung: "Layout gespeichert [Caption]"
    ''' </summary>
    Public Property MessageLayoutSaved As String = "Layout gespeichert [Caption]"
    ''' <summary>
    ''' Bestätigung: "Layout gespeichert [Caption] ([Count] Items)"
    ''' </summary>
    Public Property MessageLayoutSavedAll As String = "Layout gespeichert [Caption] ([Count] Items)"
    ''' <summary>
    ''' Bestätigung: "Layout gelöscht [Caption]"
    ''' </summary>
    Public Property MessageLayoutDeleted As String = "Layout gelöscht [Caption]"
    ''' <summary>
    ''' Caption of the info item. It has no "[Caption]" placeholder, so it reads the same for every
    ''' layout.
    ''' </summary>
    Public Property MenuCaptionLayoutItemInfo As String = "Info"
End Class
End Namespace
