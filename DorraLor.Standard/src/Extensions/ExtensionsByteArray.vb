Option Strict On
Option Explicit On
Imports System.Runtime.CompilerServices
Imports System.Text
Imports DorraLor.En

Namespace Extensions

    ''' <summary>
    ''' Enthält alle Erweiterungen die es für ein Byte-Array allgemein zu Implemnetieren gibt
    ''' </summary>
    ''' <remarks></remarks>
    Public Module ExtensionsByteArray

        '' <summary>
        '' Wandelt eine serialisierbare Objekt in ein Byte-Array um
        '' und evt. Gepackt
        '' </summary>
        '' <param name="SerializableObject">Obejkt welches serialisiert werden soll. 
        '' Wenn Nothing dann wird auch das Value auf Nothing gesetzt</param>
        '' <param name="Pack">Daten packen</param>
        '' <remarks></remarks>
        <Extension()> Public Sub FromSerializableObject(ByRef Value() As Byte, SerializableObject As Object, Pack As Boolean)

            ' Nothing yields a Nothing array, not an empty one.
            If SerializableObject Is Nothing Then
                Value = Nothing
            Else
                Value = FktBlob.ObjectToBlob(SerializableObject, Pack)
            End If

        End Sub

        '' <summary>
        '' Erstellt aus einem Byte-Array ein Objekt
        '' Bei einem Fehler kann eine Exception geworfen oder Nothing zurückgegeben werden 
        '' (entsprech. dem eingestellen Modus)
        '' </summary>
        '' <typeparam name="T">Der Typ des Objekts bei welchem Deserialisiert werden soll. 
        '' Wenn das Array leer ist, wird ein neues Objekt erstellt und zurückgegeben</typeparam>
        '' <param name="Value">Das Value-Array welches in ein serialisierbares Objekt er Template-Klasse umgewandelt wird.</param>
        '' <param name="DePack">Ob das Array ausgepackt bzw. dekomprimiert wird</param>
        '' <param name="ModeError">Gibt an ob bei einem Fehler False zurückgegeben wird (ModeError.ReturnNothing) 
        '' oder eine Exeption geworfen wird (ModeError.ThrowException). false ist default</param>
        <Extension>
        Public Function ToSerializableObject(Of T As New)(Value() As Byte, DePack As Boolean, ModeError As ModeError) As T
            ' T must have a parameterless constructor, and all arguments are passed on unchanged.
            Return FktBlob.ObjectFromBlob(Of T)(Value, DePack, ModeError)
        End Function

        '' <summary>
        '' Erstellt aus einem Byte-Array ein Objekt bzw. eine Object-Klasse
        '' Bei einem Fehler kann eine Exception geworfen oder Nothing zurückgegeben werden 
        '' (entsprech. dem eingestellen Modus)
        '' </summary>
        '' <param name="Value">Das Value-Array welches in ein Objekt bzw. eine Object-Klasse umgewandelt wird.</param>
        '' <param name="DePack">Ob das Array ausgepackt bzw. dekomprimiert wird</param>
        '' <param name="ModeError">Gibt an ob bei einem Fehler False zurückgegeben wird (ModeError.ReturnNothing) 
        '' oder eine Exeption geworfen wird (ModeError.ThrowException). false ist default</param>
        '' <returns>Gibt das Oject zurück</returns>
        <Extension()>
        Public Function ToSerializableObject(Value() As Byte, DePack As Boolean,
                                             ModeError As ModeError, Optional TypeForNewInstanz As Type = Nothing) As Object
            ' TypeForNewInstanz is passed on as given and may be Nothing.
            Return FktBlob.ObjectFromBlob(Value, DePack, ModeError, TypeForNewInstanz)
        End Function

        '' <summary>
        '' Erstellt einen Text aus einem Byte-Array
        '' </summary>
        '' <param name="Value">Das Value-Array welches in einen Text umgewandelt wird.</param>
        <Extension()>
        Public Function ToText(ByRef Value() As Byte) As String

            ' Every byte above 127 decodes to "?", and a Nothing array makes GetString throw
            ' ArgumentNullException.
            Return Encoding.ASCII.GetString(Value)

        End Function

    End Module

End Namespace
