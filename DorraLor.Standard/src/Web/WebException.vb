Imports System.Collections.Generic
Imports DorraLor.Extensions
Imports DorraLor.Lists

Namespace Web
<Serializable>
Public Class WebException
    ''' <summary>
    ''' Stays 500 unless a constructor or caller sets another code.
    ''' </summary>
    Public Property StatusCode As Integer = 500

    ''' <summary>
    ''' die Fehlermeldung (nur die Eigen, OHNE INNER!!!)
    ''' </summary>
    Public Property Message As String

    ''' <summary>
    ''' die Keys / Wert-Texte zu Zusatzinfos
    ''' </summary>
    Public Property DataTexts As KeyStringDictionary = Nothing

    ''' <summary>
    ''' die innere (verursachende) WebException
    ''' </summary>
    Public Property InnerEx As WebException = Nothing

#Region "Konstruktor"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Konstruktor
    ''' </summary>
    ''' <param name="Ex">die Originalexception, deren Inhalt übernommen werden soll</param>
    ''' <param name="StatusCode">der StatusCode des Fehlers</param>
    Public Sub New(Ex As Exception, StatusCode As Integer)
        Me.StatusCode = StatusCode
        Message = Ex.Message
        ' DataTexts stays Nothing when the source has no Data entries.
        If (Ex.Data.Count > 0) Then
            DataTexts = New KeyStringDictionary()
            For Each Key In Ex.Data.Keys
                ' An entry whose key cannot convert to String, or whose Add fails, is skipped
                ' silently, so the copy may hold fewer entries.
                Try
                    Dim KeyX As String = CType(Key, String)
                    DataTexts.Add(KeyX, Ex.Data.Item(Key)?.ToString())
                Catch EX1 As Exception
                End Try
            Next
        End If

        If (Not Ex.InnerException Is Nothing) Then
            ' Copies the whole inner chain recursively; every inner level gets status 0, so only
            ' the outermost level keeps a real code.
            InnerEx = New WebException(Ex.InnerException, 0)
        End If
    End Sub
    Public Sub New(Message As String)
        Me.Message = Message
    End Sub

    ''' <summary>
    ''' The dictionary is created on the first key, so DataTexts stays Nothing until then.
    ''' </summary>
    Public Sub AddDataText(Key As String, DataText As String)
        If (DataTexts Is Nothing) Then
            DataTexts = New KeyStringDictionary()
        End If
        DataTexts.Add(Key, DataText)
    End Sub
#End Region
#Region "Infos"
    ''' <summary>
    ''' gibt einen fertigen Text zurück, der alle Informationen der Exceptions enthält.
    ''' </summary>
    ''' <param name="Separator">der Seperator zwischen den einzelnen Infos</param>
    ''' <returns>der Text, der alle Infos enthält</returns>
    Public Function GetInfoText(Optional Separator As String = vbNewLine) As String
        ' Inner exceptions are not part of this text, only this level's code, message and data.
        GetInfoText = $"StatusCode={StatusCode}"
        GetInfoText.ThRef($"ErrorMessage={Message}", Separator)
        GetInfoText.ThRef($"{vbNewLine}Data", Separator)
        If (Not DataTexts Is Nothing) Then
            For Each Key In DataTexts.Keys
                Try
                    ' Data entries are always joined with vbNewLine, whatever Separator is passed.
                    GetInfoText.ThRef($"{Key} = {DataTexts.Item(Key)?.ToString()}", vbNewLine)
                Catch EX1 As Exception
                End Try
            Next
        End If

    End Function
#End Region

#Region "ToException"
    ''' <summary>
    ''' gibt die Daten als Exception zurück
    ''' </summary>
    Public Function ToException() As Exception
        ' The inner chain is rebuilt first, innermost up, because Exception takes its inner
        ' exception only in the constructor.
        Dim InnerException As Exception = Nothing
        If (Not InnerEx Is Nothing) Then
            InnerException = InnerEx.ToException()
        End If
        ToException = New Exception(Message, InnerException)

        ' Data values come back as strings, not the original objects, and StatusCode is not
        ' carried into the Exception.
        If (Not DataTexts Is Nothing) Then
            For Each KeyValuePair In DataTexts
                ToException.Data.Add(KeyValuePair.Key, KeyValuePair.Value)
            Next
        End If

    End Function
#End Region

End Class

End Namespace
