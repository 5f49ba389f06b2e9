' Ties a project's online source data to its calculated result project and derives a gain
' percentage and a has-result flag from that result. Source is created on first read, so callers
' never get Nothing from it. Assigning CalcProject runs SetOwners on the new project before
' storing it. BeginEndUpdate passes a begin-or-end flag to its handlers.
Imports System.ComponentModel
Imports DorraLor.Helpers
Imports IOptiObjects
Imports IOptiObjectsExtensions
Imports RensaBex.Base
Imports RensaBex.OptiObjects

''' <summary>
''' ein Projekt mit der Eigenschaft Source und Result für die Verbindung Online
''' </summary>
<Serializable>
Public Class OptiOnlineProject
    Inherits RensaBex.Base.IdTag

    ''' <summary>
    ''' Keeps handlers out of serialization, so subscribed listeners need not be serializable and
    ''' are not restored with the project.
    ''' </summary>
    <NonSerialized>
    Public Event BeginEndUpdate As EventHandler(Of BeginEndUpdateEventArgs)
    Public Sub OnBeginEndUpdate(ByVal IsBegin As Boolean)
        Dim e As New BeginEndUpdateEventArgs(IsBegin)
        RaiseEvent BeginEndUpdate(Me, e)
    End Sub


    <Description("die Ausgangsdaten der Optimierung für alle Teilprojekte laut Materialien und PrioFix")>
    Public Property Source As OptiOnlineSource
        Get
            ' Even after Source is set to Nothing, the next read replaces it with a new empty
            ' source.
            If _Source Is Nothing Then
                _Source = New OptiOnlineSource
            End If
            Return _Source
        End Get
        Set(value As OptiOnlineSource)
            SetValue(_Source, value)
        End Set
    End Property
    Private WithEvents _Source As OptiOnlineSource

    <Description("das Total-Result der Optimierung mit allen Teilprojekten der Materialien und PrioFix")>
    Public Property CalcProject As RensaBex.OptiObjects.Project
        Get
            Return _CalcProject
        End Get
        Set(ByVal Value As RensaBex.OptiObjects.Project)
            ' Reassigning the same instance returns early, so SetOwners is not run again.
            If _CalcProject Is Value Then Return
            If Value IsNot Nothing Then
                ' Nothing skips SetOwners and clears the result.
                Value.SetOwners()
            End If
            SetValue(_CalcProject, Value)
        End Set
    End Property
    Private _CalcProject As RensaBex.OptiObjects.Project

    ''' <summary>
    ''' die Gain-Percent aus dem Calculation Project
    ''' </summary>
    Public ReadOnly Property GainPercent As Double
        Get
            ' Any missing link in the chain gives 0; e.g. with no CalcProject, or a result without
            ' gain infos, GainPercent is 0.
            Dim GainInfo = CalcProject?.Result?.GainInfos?.GainInfo
            If GainInfo Is Nothing Then Return 0
            Return GainInfo.GainProz
        End Get
    End Property

    ''' <summary>
    ''' das Result ist calcuuliert
    ''' </summary>
    Public ReadOnly Property HasResult As Boolean
        Get
            ' False when there is no CalcProject or it has no Result yet.
            Return CalcProject?.Result IsNot Nothing
        End Get
    End Property

    Public Class BeginEndUpdateEventArgs
        Inherits EventArgs
        Public Sub New(ByVal IsBegin As Boolean)
            _IsBegin = IsBegin
        End Sub

        ''' <summary>
        ''' Set once in the constructor and read-only afterwards.
        ''' </summary>
        Public ReadOnly Property IsBegin As Boolean
    End Class


End Class
