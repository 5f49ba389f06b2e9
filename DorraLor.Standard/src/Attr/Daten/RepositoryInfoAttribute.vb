Imports System.ComponentModel.DataAnnotations
Imports DorraLor.En.Dx
Imports DorraLor.Extensions
Namespace Attr.Daten
''' <summary>
''' Information zur Verwendung des Control als Repository in der Klasse
''' <see cref="DorraLor.Ctrls.EditorRepositoryUserControl"/>.
''' </summary>
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
Public Class RepositoryInfoAttribute : Inherits Attribute
    ''' <summary>
    ''' Die maximale Stringlänge (wenn für Property im Feld
    ''' <see cref="RepositoryItemFullTypeName"/> genau eine Klasse stundet).
    ''' </summary>
    Public Property MaxLength As Integer = 255


    ''' <summary>
    ''' Datentyp - also der Datentyp der Klassen in <see cref="RepositoryItemType"/>
    ''' oder <see cref="RepositoryItemFullTypeName"/>
    ''' </summary>
    Public Property DataType As DataType?
    Public Property RepositoryItemType As Type = Nothing
    Public Property RepositoryItemFullTypeName As String = ""
    Public Property AllowFocus As Boolean = True
    Public Property AllowEdit As Boolean = True
    Public Property [ReadOnly] As Boolean = False
    ''' <summary>
    ''' Style der TextEdit-Controls
    ''' Gil nur für <see cref="RepositoryItemTextEdit"/>
    ''' </summary>
    Public Property TextEditStyle As TextEditStyles = TextEditStyles.Standard
    Public Property DataSourceType As Type = Nothing
    Public Property DataSource As Object = Nothing

    ''' <summary>
    ''' Ein Property, das anderen Klassen verwenden können um zu pürfen, ob sie
    ''' Das Attribut auswerten
    ''' </summary>
    Public Property AssignToDefinedTypes As Boolean = False

    ''' <summary>
    ''' An explicit DataSource takes precedence. Otherwise each call creates a new DataSourceType
    ''' instance through its parameterless constructor. Returns Nothing when neither is set.
    ''' </summary>
    Public Function GetDataSource() As Object
        Dim DataSource As Object = Me.DataSource
        If DataSource Is Nothing Then
            If Not Me.DataSourceType Is Nothing Then
                DataSource = Activator.CreateInstance(Me.DataSourceType)
            End If
        End If
        Return DataSource
    End Function

    Public Overrides Function ToString() As String
        ' A DataType without a value prints as an empty string, because Nullable ToString returns
        ' "" rather than throwing.
        Dim Ergebnis = $"Edit={AllowEdit.GetText("x", "-")}, ReadOnly={[ReadOnly].GetText("x", "-")}, Focus={AllowFocus.GetText("x", "-")}, DataType={DataType.ToString}"
        Ergebnis.ThRef(RepositoryItemFullTypeName, ", ")
        If Not RepositoryItemType Is Nothing Then
            Ergebnis.ThRef(RepositoryItemType.Name, ", ")
        End If
        Return Ergebnis
    End Function

    ''' <summary>
    ''' RepositoryItemType takes precedence over RepositoryItemFullTypeName. Every call creates a
    ''' new instance. Returns Nothing when both are unset.
    ''' </summary>
    Public Function GetInstanzRepositoryItem() As Object
        Select Case True
            Case RepositoryItemType IsNot Nothing
                Return Activator.CreateInstance(Me.RepositoryItemType)
            Case Me.RepositoryItemFullTypeName <> ""
                Dim Type = FktTypes.GetTypeFromTypename(Me.RepositoryItemFullTypeName)
                Try
                    Return Activator.CreateInstance(Type)
                Catch ex As Exception
                    ' Adds the type name to the exception before it is rethrown, so a misspelled
                    ' or unloadable name can be traced. Throw keeps the original stack trace.
                    ex.InsertExMessage($"RepositoryItemFullTypeName={Me.RepositoryItemFullTypeName}", vbCrLf)
                    Throw
                End Try
            Case Else
                Return Nothing
        End Select
    End Function
End Class
End Namespace
