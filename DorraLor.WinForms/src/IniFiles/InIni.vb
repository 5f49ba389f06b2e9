' Maps properties marked with this attribute to INI entries and moves values between an object and
' an IniValues list by reflection. Hole_INI_Values turns each marked property into an IniValue
' that carries the section, the resolved key, the default and the attribute itself, so IniValues
' can then write it to or read it from a file. Setze_INI_Values goes the other way: for each
' IniValue it finds the property by section and resolved key and assigns the converted text. Both
' directions resolve a key the same way, decrypting it when KeyIsCrypted is set and using the
' property name when it is empty, so values read back find the same property.
Imports System.Reflection
Imports DorraLor.Extensions
Imports DorraLor.Interfaces

Namespace IniFiles
<AttributeUsage(AttributeTargets.Property)>
Public Class InIni
    Inherits Attribute

    '020810+++
    '200123+++
    Public Property INI_SECTION As String
    Public Property INI_KEY As String
    Public Property InCheckSumme As Boolean
    Public Property Flag_Text As String
    Public Property Flag_INT As Integer
    Public Property [Default] As String
    ''' <summary>
    ''' When True, INI_KEY holds encrypted text that is decrypted before being used as the key, in
    ''' both directions.
    ''' </summary>
    Public Property KeyIsCrypted As Boolean = False
    ''' <summary>
    ''' False keeps the property out of Hole_INI_Values, but Hole_Prop does not check this flag, so
    ''' Setze_INI_Values can still assign such a property.
    ''' </summary>
    Public Property InIni As Boolean = True

    ''' <summary>
    ''' An empty INI_KEY means the property name becomes the key; Flag_Text and Flag_INT are only
    ''' stored here.
    ''' </summary>
    Public Sub New(Optional INI_SECTION As String = "General",
               Optional INI_KEY As String = "",
               Optional [Default] As String = "",
               Optional InCheckSumme As Boolean = True,
               Optional Flag_Text As String = "",
               Optional Flag_INT As Integer = -1,
               Optional KeyIsCrypted As Boolean = False,
               Optional InIni As Boolean = True
               )
        Me.INI_SECTION = INI_SECTION
        Me.INI_KEY = INI_KEY
        Me.Default = [Default]
        Me.InCheckSumme = InCheckSumme
        Me.Flag_Text = Flag_Text
        Me.Flag_INT = Flag_INT
        Me.KeyIsCrypted = KeyIsCrypted
        Me.InIni = InIni
    End Sub


    ''' <summary>
    ''' With NurPropertyNamen left as Nothing, every property is taken; otherwise only names
    ''' matching case-insensitively are taken.
    ''' </summary>
    Public Shared Function Hole_INI_Values(ByVal OB As IniInhalte, Optional ByVal NurPropertyNamen As IEnumerable(Of String) = Nothing) As IniValues '0108310+++
        Dim INIValues As New IniValues()
        Dim PropertyInfo As PropertyInfo = Nothing
        Dim IniIni As InIni = Nothing
        Dim Type As Type = OB.GetType

        For Each PropertyInfo In Type.GetProperties()
            If (NurPropertyNamen Is Nothing) OrElse (NurPropertyNamen.Contains(PropertyInfo.Name, System.StringComparison.OrdinalIgnoreCase)) Then
                IniIni = PropertyInfo.GetFirstCustomAttribute(Of InIni)(True)
                If Not IniIni Is Nothing Then
                    If IniIni.InIni Then
                        Dim Txt_Protokoll As String = "Name: " & PropertyInfo.Name & "  Section: " & IniIni.INI_SECTION
                        Dim Key = IniIni.INI_KEY
                        Txt_Protokoll &= "$$INI_KEY:" & Key
                        If IniIni.KeyIsCrypted Then
                            Key = OB.CR.DeCrypt(Key)
                            Txt_Protokoll &= "  (" & Key & ")"
                        End If
                        ' Value starts empty and stays empty when the property returns Nothing.
                        Dim INI_Value As IniValue = INIValues.Add_Value(IniIni.INI_SECTION, Key, "", IniIni.Default)
                        INI_Value.PropertyAttribut = IniIni
                        ' For example, an attribute with no key on a property Width yields the key
                        ' Width.
                        If INI_Value.Key = "" Then
                            INI_Value.Key = PropertyInfo.Name
                        End If
                        Dim Value = PropertyInfo.GetValue(OB)
                        ' Only a null reference is skipped; a boxed 0 or False does not equal
                        ' Nothing here and is converted.
                        If Not Object.Equals(Value, Nothing) Then
                            INI_Value.Value = FktString.ValueToText(Value, "", "1", "0", "", ".", False)
                        End If
                    End If
                End If
            End If
        Next
        Return INIValues
    End Function

    ''' <summary>
    ''' Entries that match no property are ignored, and the decryptor is passed in here rather than
    ''' taken from OB.
    ''' </summary>
    Public Shared Sub Setze_INI_Values(ByVal OB As Object, ByVal Values As IniValues, ByVal CR As ICrypt) '210425+++
        Dim PropertyInfo As PropertyInfo
        Dim Type As Type = OB.GetType
        Dim AllProps() As PropertyInfo = Type.GetProperties
        For Each INI_Value As IniValue In Values
            PropertyInfo = Hole_Prop(AllProps, INI_Value, CR)
            If Not PropertyInfo Is Nothing Then
                PropertyInfo.SetValue(OB, FktString.ValueFromText(INI_Value.Value, PropertyInfo.PropertyType, Nothing, True))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Scans every property on each call, and the first property whose section and resolved key
    ''' both equal the entry's wins.
    ''' </summary>
    Private Shared Function Hole_Prop(ByVal AllProps() As PropertyInfo, ByVal INI_Value As IniValue, ByVal CR As ICrypt) As PropertyInfo '210425+++
        Dim IniAtt As InIni
        For Each PI As PropertyInfo In AllProps
            IniAtt = PI.GetFirstCustomAttribute(Of InIni)(True)
            If Not IniAtt Is Nothing Then
                If IniAtt.INI_SECTION = INI_Value.Section Then
                    Dim Key = IniAtt.INI_KEY
                    If IniAtt.KeyIsCrypted Then
                        Key = CR.DeCrypt(Key)
                    End If
                    ' Matches the fallback in Hole_INI_Values, so keys it produced are found again
                    ' here.
                    If Key = "" Then
                        Key = PI.Name
                    End If
                    If Key = INI_Value.Key Then
                        Return PI
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function

End Class
End Namespace
