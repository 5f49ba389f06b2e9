' Moves values between the IniAttribut-marked properties of an IniInhalte object and IniValue
' records holding their text. Hole_INI_Values turns each marked property into text, encoding it
' with ICrypt when the attribute asks for that. Setze_INI_Values goes the other way: it decodes,
' parses and assigns each text by name. The attribute's PropertyName links both directions.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms
Imports DorraLor.WinForms
Imports DorraLor.Interfaces
Namespace IniFiles
Public Module InIni

    Private Function NeuWerteSetzen(IV As IniValue, II As IniInhalte, CR As ICrypt) As Boolean
        Dim PropName As String = IV.PropertyAttribut.PropertyName
        Dim InVal As Object
        If IV.PropertyAttribut.IsInEncoding Then
            If CR Is Nothing Then Return False
            Dim SE As String = CR.DeCodeFromTextToString(IV.Text)
            InVal = FktString.ValueFromText(SE, IV.PropertyAttribut.Type, IV.PropertyAttribut.DefaultValue, True)
        Else
            InVal = FktString.ValueFromText(IV.Text, IV.PropertyAttribut.Type, IV.PropertyAttribut.DefaultValue, True)
        End If
        Dim PI As PropertyInfo = II.GetType.GetProperty(PropName)
        If PI Is Nothing Then Return False
        PI.SetValue(II, InVal)
        Return True
    End Function

    Public Function Hole_INI_Values(II As IniInhalte, Optional CR As ICrypt = Nothing) As IniValues
        Dim Result As New IniValues
        For Each PI As PropertyInfo In II.GetType.GetProperties
            Dim IA As IniAttribut = Hole_Ini_Attribut(PI)
            If IA Is Nothing Then Continue For
            Dim PName As String = PI.Name
            ' An empty PropertyName is filled into the attribute itself, so NeuWerteSetzen can
            ' later find the property again through GetProperty.
            If IA.PropertyName <> "" Then PName = IA.PropertyName Else IA.PropertyName = PName
            Dim IV As New IniValue
            Dim InText As String = FktString.ValueToText(PI.GetValue(II))
            If IA.IsInEncoding Then
                If CR Is Nothing Then Throw New Exception(
                    "CR darf nicht Null sein beim Lesen eines verschlüsselten Wertes.")
                InText = CR.CodeToText(InText)
            End If
            IV.Text = InText
            IV.PropertyAttribut = IA
            Result.Add(IV)
        Next
        Return Result
    End Function

    Public Function Setze_INI_Values(II As IniInhalte, IVs As List(Of IniValue), CR As ICrypt) As Boolean
        For Each IV In IVs
            ' Stops at the first value that cannot be assigned. Earlier properties keep their new
            ' values, and later ones keep their old values.
            If Not NeuWerteSetzen(IV, II, CR) Then
                Return False
            End If
        Next
        Return True
    End Function

End Module

End Namespace
