Imports IOptiObjects
Imports RensaBex.Attributes
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization

Namespace Base
    <Serializable()>
    Public Class Id
        Inherits RensaBex.Base.ObjectBase
        Implements IId

        <VarInfo("ID", TypFormatEnum.Ganzzahl)>
        Public Overridable Property Id As Integer Implements IId.Id
            Get
                Return _Id
            End Get
            Set(ByVal Value As Integer)
                SetValue(_Id, Value)
            End Set
        End Property
        Private _Id As Integer = Co.NotSetInt
        ''' <summary>
        ''' The ObjectBase constructor applies this DefaultValue by reflection before this class's
        ''' field initializer runs, and both use the same constant. JsonIgnore keeps the database Id
        ''' out of System.Text.Json output.
        ''' </summary>
        <DefaultValue(Co.NotSetInt)>
        <JsonIgnore()>
        <Display(Name:="Db-Id", ShortName:="Db-Id", Description:="die eindeutige Kennung des Objektes in der Datenbank")>
        <VarInfo("DbId", TypFormatEnum.Ganzzahl)>
        Public Overridable Property DatabaseId As Integer
            Get
                Return _DatabaseId
            End Get
            Set(value As Integer)
                SetValue(_DatabaseId, value)
            End Set
        End Property
        Private _DatabaseId As Integer = Co.NotSetInt

        Public Overrides Function ToString() As String
            Return $"Id={Me.Id}"
        End Function
    End Class
End Namespace
