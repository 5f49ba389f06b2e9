' Reads and writes single INI entries in the file named by Filename. Subclasses declare settings
' as properties marked with the nested Use attribute, which supplies the section and a default.
' Save_Prop and Read_Prop look up that section by reflection, then go through FktString for text
' conversion and FktIni for file access. CreateINI writes every Use default once.
Imports System.IO
Imports System.Reflection
Imports DorraLor.WinForms

Namespace IniFiles
Public Class IniDirekt

    Public Property Filename As String

    ''' <summary>
    ''' Defaults are written, and the folder created, only when no file exists yet. An existing file
    ''' is not touched here.
    ''' </summary>
    Public Sub New(Filename As String, CreateWhenNotExist As Boolean)
        Me.Filename = Filename
        If CreateWhenNotExist Then
            If Not File.Exists(Filename) Then CreateINI()
        End If
    End Sub

    Public Sub CreateINI()
        Dim Verzeichnis As String = Path.GetDirectoryName(Filename)
        FktFiles.CheckCreateDir(Verzeichnis)
        For Each PI As PropertyInfo In Me.GetType.GetProperties
            Dim U As Use = Hole_Use(PI)
            If U IsNot Nothing Then Save_Prop(PI.Name, U.Standard)
        Next
    End Sub

    Public Sub Save_Value(Section As String, Name As String, Value As Object)
        Dim Text As String = FktString.ValueToText(Value, "", "1", "0", "", ".", False)
        FktIni.WertSchreiben(Filename, Section, Name, Text)
    End Sub

    Protected Sub Save_Prop(Name As String, Value As Object)
        Dim PI As PropertyInfo = Me.GetType.GetProperty(Name)
        Dim Section As String = Hole_Section(PI)
        Save_Value(Section, Name, Value)
    End Sub

    Public Function Read_Value(Section As String, Name As String, Type As Type) As Object
        ' A missing key reads as an empty string, and ValueFromText then receives Nothing as its
        ' default.
        Dim Text As String = FktIni.WertLesen(Filename, Section, Name, "", 1024)
        Return FktString.ValueFromText(Text, Type, Nothing, True)
    End Function

    Public Function Read_Value(Of T)(Section As String, Name As String) As T
        Dim Text As String = FktIni.WertLesen(Filename, Section, Name, "", 1024)
        Return CType(FktString.ValueFromText(Text, GetType(T), Nothing, True), T)
    End Function

    Protected Function Read_Prop(Name As String) As Object
        ' An unknown Name gives Nothing for PI, and Attribute.GetCustomAttribute inside
        ' Hole_Section throws on it. A property without Use is read from an empty section name.
        Dim PI As PropertyInfo = Me.GetType.GetProperty(Name)
        Dim Section As String = Hole_Section(PI)
        Dim Text As String = FktIni.WertLesen(Filename, Section, Name, "", 1024)
        Return FktString.ValueFromText(Text, PI.PropertyType, Nothing, True)
    End Function

    Private Function Hole_Use(PI As PropertyInfo) As Use
        Return DirectCast(Attribute.GetCustomAttribute(PI, GetType(Use)), Use)
    End Function

    Private Function Hole_Section(PI As PropertyInfo) As String
        Dim U As Use = Hole_Use(PI)
        If U Is Nothing Then
            Return ""
        Else
            Return U.SectionName
        End If
    End Function

    ''' <summary>
    ''' Marks a property as an INI setting. SectionName picks its section, and Standard is the value
    ''' CreateINI writes for it.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)>
    Public Class Use
        Inherits Attribute

        Public Property SectionName As String = ""
        Public Property Standard As Object = Nothing

        Public Sub New(SectionName As String, Standard As Object)
            Me.SectionName = SectionName
            Me.Standard = Standard
        End Sub
    End Class

End Class
End Namespace
