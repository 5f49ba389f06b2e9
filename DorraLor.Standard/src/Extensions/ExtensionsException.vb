' Extension helpers for exceptions. They rewrite an exception's message, render it and its
' InnerException chain as one text, flatten that chain into a list, and store or read tagged
' values in Exception.Data. Data writes in AddErrorType and AddApiError keep the first value
' stored. The "DoNotShowDetail" key set by SetKeyDoNotShowDetail is left out of the Data text that
' GetAllMessages builds.
Imports System.Runtime.CompilerServices

Namespace Extensions

    Public Module ExtensionsException

#Region " SetMessage  AppendExMessage, InsertExMessage, SetExMessage "

        <Extension()>
        Public Sub AppendExMessage(ByRef Ex As Exception, Message As String, Optional Limiter As String = vbCrLf)
            ' Joins the old text, the separator and the new text. For example, "A" with "B" and
            ' the default separator becomes "A" & vbCrLf & "B".
            SetExMessage(Ex, Ex.Message & Limiter & Message)
        End Sub

        <Extension()>
        Public Sub InsertExMessage(ByRef Ex As Exception, Message As String, Optional Limiter As String = vbCrLf)
            SetExMessage(Ex, Message & Limiter & Ex.Message)
        End Sub


        ''' <summary>
        ''' Exception.Message is read-only, so the private _message field of the base Exception type
        ''' is written through reflection. If that lookup returns Nothing, SetValue is called on
        ''' Nothing and throws.
        ''' </summary>
        <Extension()>
        Public Sub SetExMessage(EX As Exception, Message As String)
            Dim t = GetType(Exception)
            Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Dim MessageField = t.GetField("_message", flags)
            MessageField.SetValue(EX, Message)
        End Sub


#End Region 'SetMessage

#Region " GetAllMessages "

        ''' <summary>
        ''' Walks the outer exception first, then each InnerException in turn. With MitData and
        ''' MitStack False, an outer "A" with inner "B" yields "A" &amp; vbCrLf &amp; "B". With
        ''' Rekursiv False the loop stops after the outermost exception.
        ''' </summary>
        <Extension()>
        Public Function GetAllMessages(Ex As Exception, Optional MitData As Boolean = True, Optional MitStack As Boolean = True, Optional Rekursiv As Boolean = True) As String
            Dim Txt As String = ""
            Do
                If Ex Is Nothing Then Exit Do
                Txt &= Ex.Message
                If MitData Then
                    Dim ExText As String = GetExDataTexte(Ex.Data)
                    If ExText <> "" Then
                        Txt &= vbCrLf & "Data" & vbCrLf & ExText
                    End If
                End If
                If MitStack Then
                    Txt &= vbCrLf & "StackTrace" & vbCrLf & Ex.StackTrace
                End If
                Ex = Ex.InnerException
                If Ex IsNot Nothing Then Txt &= vbCrLf
                If Not Rekursiv Then Exit Do
            Loop
            Return Txt
        End Function

        Private Function GetExDataTexte(ByVal Data As System.Collections.IDictionary) As String
            Dim Ergebnis As String = ""
            If Data IsNot Nothing Then
                For Each Key In Data.Keys
                    ' Key?.ToString keeps a Nothing key from throwing here. Such a key simply
                    ' matches no case.
                    Select Case Key?.ToString
                        Case "DoNotShowDetail"
                            Continue For
                    End Select
                    Dim Value = Data(Key)
                    ExtensionsString.ThRef(Ergebnis, ExtensionsObject.ToStringOb(Key, "Nothing") & ": " & ExtensionsObject.ToStringOb(Value, "Nothing"), vbCrLf)
                Next
            End If
            Return Ergebnis
        End Function

#End Region 'GetAllMessages

#Region " AddKey , AddErrorType , AddErrorApi "

        <Extension()>
        Public Sub AddErrorType(Ex As Exception, ErrorTypeName As String, ErrorTypeValue As String)
            ' The first stored value wins. If ErrorTypeName is already present, the sub exits
            ' before ErrorTypeValue is checked, so neither key is overwritten.
            If Ex.Data.Contains("ErrorTypeName") Then Exit Sub
            Ex.Data("ErrorTypeName") = ErrorTypeName
            If Ex.Data.Contains("ErrorTypeValue") Then Exit Sub
            Ex.Data("ErrorTypeValue") = ErrorTypeValue
        End Sub

        <Extension()>
        Public Sub AddApiError(Ex As Exception, ErrorApi As String, ErrorApiInfo As String)
            If Ex.Data.Contains("ErrorApi") Then Exit Sub
            Ex.Data("ErrorApi") = ErrorApi
            If Ex.Data.Contains("ErrorApiInfo") Then Exit Sub
            Ex.Data("ErrorApiInfo") = ErrorApiInfo
        End Sub

#End Region 'AddKey

#Region " GetAllErrors "

        ''' <summary>
        ''' Only the single InnerException link is followed, so the list runs from outermost to
        ''' innermost.
        ''' </summary>
        <Extension()>
        Public Function GetAllErrors(Ex As Exception) As List(Of Exception)
            Dim Result As New List(Of Exception)
            AddEx(Result, Ex)
            Return Result
        End Function

        Private Sub AddEx(Lst As List(Of Exception), Ex As Exception)
            If Ex Is Nothing Then Exit Sub
            Lst.Add(Ex)
            AddEx(Lst, Ex.InnerException)
        End Sub


#End Region 'GetAllErrors

#Region " GetDataForKey "

        <Extension()>
        Public Function GetDataForKey(Of T)(Ex As Exception, Key As String, Optional [Default] As T = Nothing) As T
            ' A key that is present but holds Nothing converts to Nothing for T instead of
            ' returning Default. A stored value that does not convert to T makes CType throw
            ' InvalidCastException.
            If Ex.Data.Contains(Key) Then
                Dim Dat As Object = Ex.Data(Key)
                Return CType(Dat, T)
            End If
            Return [Default]
        End Function

#End Region ' GetDataForKey

#Region " DoNotShowDetail "

        <Extension()>
        Public Sub SetKeyDoNotShowDetail(Ex As Exception)
            ' IDictionary.Add throws if the key already exists, so calling this twice on the same
            ' exception fails.
            Ex.Data.Add("DoNotShowDetail", Nothing)
        End Sub

#End Region 'DoNotShowDetail

    End Module

End Namespace
