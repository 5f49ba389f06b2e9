Imports DorraLor.En
Imports DorraLor.En.Dx
Namespace Attr.Daten
''' <summary>
''' Attribut, das für Klassen verwendet wird, die Tabellenzeilen enthalten.
''' </summary>
<AttributeUsage(AttributeTargets.Class, AllowMultiple:=False)>
Public Class TableInfoAttribute : Inherits Attribute

    ''' <summary>
    ''' Speicherung von Beliebigen Daten
    ''' </summary>
    Public Property Tag As Object
    ''' <summary>
    ''' Empty by default. Nothing in this class fills it from the class name.
    ''' </summary>
    Public Property TableName As String = ""
    ''' <summary>
    ''' Wenn True, dann passen sich die Spalten der Breite des <see cref="XGridControl"/> an
    ''' </summary>
    Public Property ColumnAutoWidth As Boolean = True
    ''' <summary>
    ''' Notwendig für ein evtl. Text, den der Benutzer sieht, wenn in der Tabelle keine
    ''' Zeilen eingetragen sind
    ''' </summary>
    Public Property ViewCaption As String = "Daten"
    ''' <summary>
    ''' So können auch MEHRZEILIGE Texte in einer einzelnen Zelle angezeigt werden
    ''' </summary>
    Public Property RowAutoHeight As Boolean = False

    ''' <summary>
    ''' Erlaubnis todefinieren, ob eine Zeile hinzugefügt werden darf.
    ''' WENN TRUE, dann wird im Context-Menü die Funktion zugeordnet, im Backoffice richten
    ''' wir Code diesbezüglich ein, IM Geschäftsobjekt werden die Zeilen evtl. richtig geshadet.
    ''' </summary>
    Public Property AllowAddRows As Boolean = True

    ''' <summary>
    ''' Erlaubnis todefinieren, ob ein Zeile gelöscht werden darf.
    ''' WENN TRUE, dann wird im Context-Menü die Funktion zugeordnet, im Backoffice richten
    ''' wir Code digbezüglich ein, IM Geschäftsobjekt werden die Zeilen evtl. richtig geshadet.
    ''' </summary>
    Public Property AllowDeleleRows As Boolean = True
    ''' <summary>
    ''' AllowEdit and ReadOnly are independent flags. The defaults (True, False) leave the table
    ''' editable, and nothing here settles a contradicting pair.
    ''' </summary>
    Public Property AllowEdit As Boolean = True
    Public Property [ReadOnly] As Boolean = False
    ''' <summary>
    ''' Copy is used whenever no mode is given.
    ''' </summary>
    Public Property ModeCopy As ModeCopy = ModeCopy.Copy
End Class
End Namespace
