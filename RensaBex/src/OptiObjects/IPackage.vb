' Models one packing pattern (Packmuster). Package holds how often the pattern is used, its source
' blank id, yield figures, summaries, resulting cuts, rest and waste pieces, guillotine cuts and
' cut-edge allowances. Every child object except CuttingApproaches is created lazily on first
' read. A Package is owned by a Result or a SubResult; setting either owner passes the package
' down to its cut, rest, waste and guillotine lists. The source blank is found by following the
' Result owner to its Source, and the owner links must be set again after loading.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json.Serialization
Imports System.Xml.Serialization
Imports IOptiObjects
Imports RensaBex.Attributes
Imports RensaBex.Base
Imports RensaBex.Interfaces

Namespace OptiObjects
    <Serializable>
    Public Class PackageLst
        Inherits CollectionBaseIdTag(Of Package)

    End Class


    <Serializable>
    <Description("Packmuster"), VarInfoClass("PM")>
    Public Class Package
        Inherits IdTag
        Implements IPackage, IOwner(Of Result), IOwner(Of SubResult)


#Region "Packmuster"


        ''' <summary>
        ''' Id of the source blank; SourceBlanc looks it up in the owning Source's Blancs.
        ''' </summary>
        Public Property SourceBlancId As Integer Implements IPackage.SourceBlancId
        <VarInfo("CO", TypFormatEnum.Ganzzahl)>
        Public Property Count As Integer Implements IPackage.Count
        Public Property Dimension As DimensionEnum Implements IPackage.Dimension


#Region "Zuschnitte"
        Public Property CutsCountTotal1Pg As Integer Implements IPackage.CutsCountTotal1Pg
        Public Property CutsCountTotalAllOfThis As Integer Implements IPackage.CutsCountTotalAllOfThis
#End Region


#Region "Ausbeute"
        ''' <summary>
        ''' Reading never returns Nothing; an assigned Nothing is replaced by an empty GainInfo on
        ''' the next read. The other lazy child properties below follow the same rule.
        ''' </summary>
        Public Property GainInfo As GainInfo
            Get
                If Me._GainInfo Is Nothing Then
                    Me._GainInfo = New GainInfo
                End If
                Return Me._GainInfo
            End Get
            Set(ByVal value As GainInfo)
                SetValue(Me._GainInfo, value, "GainInfo")
            End Set
        End Property
        Private _GainInfo As GainInfo

        ''' <summary>
        ''' The interface setter converts to the concrete GainInfo at runtime, so only a GainInfo
        ''' can be assigned this way.
        ''' </summary>
        Private Property GainInfo1() As IGainInfo Implements IPackage.GainInfo
            Get
                Return Me.GainInfo
            End Get
            Set(ByVal value As IGainInfo)
                Me.GainInfo = value
            End Set
        End Property
#End Region


        ''' <summary>
        ''' Summaries and SummariesTotal are separate lazily created instances; nothing here derives
        ''' one from the other.
        ''' </summary>
        Public Property Summaries As Summaries
            Get
                If Me._Summaries Is Nothing Then
                    Me._Summaries = New Summaries
                End If
                Return Me._Summaries
            End Get
            Set(ByVal value As Summaries)
                SetValue(Me._Summaries, value, "Summaries")
            End Set
        End Property
        Private _Summaries As Summaries

        Private Property Summaries1() As ISummaries Implements IPackage.Summaries
            Get
                Return Me.Summaries
            End Get
            Set(ByVal value As ISummaries)
                Me.Summaries = value
            End Set
        End Property

        Public Property SummariesTotal As Summaries
            Get
                If Me._SummariesTotal Is Nothing Then
                    Me._SummariesTotal = New Summaries
                End If
                Return Me._SummariesTotal
            End Get
            Set(ByVal value As Summaries)
                SetValue(Me._SummariesTotal, value, "SummariesTotal")
            End Set
        End Property
        Private _SummariesTotal As Summaries

        Private Property SummariesTotal1() As ISummaries Implements IPackage.SummariesTotal
            Get
                Return Me.SummariesTotal
            End Get
            Set(ByVal value As ISummaries)
                Me.SummariesTotal = value
            End Set
        End Property


#Region "Zuschnitte"
        Public Property Cuts As ResultCutLst
            Get
                If Me._Cuts Is Nothing Then
                    Me._Cuts = New ResultCutLst
                End If
                Return Me._Cuts
            End Get
            Set(ByVal value As ResultCutLst)
                SetValue(Me._Cuts, value, "Cuts")
            End Set
        End Property
        Private _Cuts As ResultCutLst
        ''' <summary>
        ''' A value assigned through the interface must be a ResultCutLst; the interface setters for
        ''' the rest, waste and guillotine lists apply the same runtime conversion to their own list
        ''' types.
        ''' </summary>
        Private Property Cuts1() As IEnumerable(Of IResultCut) Implements IPackage.Cuts
            Get
                Return Me.Cuts
            End Get
            Set(ByVal value As IEnumerable(Of IResultCut))
                Me.Cuts = value
            End Set
        End Property
#End Region


#Region "Reste"

        ''' <summary>
        ''' RestsAll, RestsAccordingToParameters and Wastes are three independent lists; nothing
        ''' here keeps them in step with each other or with the IsWaste and IsAccordingToParameters
        ''' flags on each Rest.
        ''' </summary>
        Public Property RestsAll As RestLst
            Get
                If Me._RestsAll Is Nothing Then
                    Me._RestsAll = New RestLst
                End If
                Return Me._RestsAll
            End Get
            Set(ByVal value As RestLst)
                SetValue(Me._RestsAll, value, "RestsAll")
            End Set
        End Property
        Private _RestsAll As RestLst
        Private Property RestsAll1() As IEnumerable(Of IRest) Implements IPackage.RestsAll
            Get
                Return Me.RestsAll
            End Get
            Set(ByVal value As IEnumerable(Of IRest))
                Me.RestsAll = value
            End Set
        End Property

        Public Property RestsAccordingToParameters As RestLst
            Get
                If Me._RestsAccordingToParameters Is Nothing Then
                    Me._RestsAccordingToParameters = New RestLst
                End If
                Return Me._RestsAccordingToParameters
            End Get
            Set(ByVal value As RestLst)
                SetValue(Me._RestsAccordingToParameters, value, "RestsAccordingToParameters")
            End Set
        End Property
        Private _RestsAccordingToParameters As RestLst
        Private Property RestsAccordingToParameters1() As IEnumerable(Of IRest) Implements IPackage.RestsAccordingToParameters
            Get
                Return Me.RestsAccordingToParameters
            End Get
            Set(ByVal value As IEnumerable(Of IRest))
                Me.RestsAccordingToParameters = value
            End Set
        End Property
        Public Property Wastes As RestLst
            Get
                If Me._Wastes Is Nothing Then
                    Me._Wastes = New RestLst
                End If
                Return Me._Wastes
            End Get
            Set(ByVal value As RestLst)
                SetValue(Me._Wastes, value, "Wastes")
            End Set
        End Property
        Private _Wastes As RestLst
        Private Property Wastes1() As IEnumerable(Of IRest) Implements IPackage.Wastes
            Get
                Return Me.Wastes
            End Get
            Set(ByVal value As IEnumerable(Of IRest))
                Me.Wastes = value
            End Set
        End Property
#End Region

        Public Property GuillotineSnips() As GuillotineSnipLst
            Get
                If Me._GuillotineSnips Is Nothing Then
                    Me._GuillotineSnips = New GuillotineSnipLst
                End If
                Return Me._GuillotineSnips
            End Get
            Set(value As GuillotineSnipLst)
                SetValue(Me._GuillotineSnips, value, "GuillotineSnips")
            End Set
        End Property
        Private _GuillotineSnips As GuillotineSnipLst
        Private Property GuillotineSnips1() As IEnumerable(Of IGuillotineSnip) Implements IPackage.GuillotineSnips
            Get
                Return Me.GuillotineSnips
            End Get
            Set(value As IEnumerable(Of IGuillotineSnip))
                Me.GuillotineSnips = value
            End Set
        End Property


        ''' <summary>
        ''' Unlike the other child objects, this is not created lazily: it reads Nothing until
        ''' assigned, and SetChildOwners does not touch it.
        ''' </summary>
        <Description("Liste aller Schnittansätze")>
        Public Property CuttingApproaches() As CuttingApproaches
            Get
                Return Me._CuttingApproaches
            End Get
            Set(value As CuttingApproaches)
                SetValue(Me._CuttingApproaches, value, "CuttingApproaches")
            End Set
        End Property
        Private _CuttingApproaches As CuttingApproaches

        Public Overrides Function ToString() As String
            ' Reading GainInfo creates it if missing, so ToString works on a fresh package; the
            ' middle part reads as Count x CutsCountTotal1Pg.
            Return String.Format("{0}, {1} x {2} Cuts, {3}", MyBase.ToString, Me.Count, Me.CutsCountTotal1Pg, Me.GainInfo.ToString)
        End Function

        Private Property CuttingApproaches1() As ICuttingApproaches Implements IPackage.CuttingApproaches
            Get
                Return Me.CuttingApproaches
            End Get
            Set(value As ICuttingApproaches)
                Me.CuttingApproaches = value
            End Set
        End Property

        <Description("Nutzer-Infos für Reports")>
        Public ReadOnly Property InfoUser() As String
            Get
                ' Example: Count 3, Id 7, four entries in Cuts and CutsCountTotal1Pg 10 give "3 x
                ' Packmuster 7 mit je 4/10 Zuschnitten, Ausbeute=", followed by GainProz passed
                ' through R1, then "%)".
                Return String.Format("{0} x Packmuster {1} mit je {2}/{3} Zuschnitten, Ausbeute={4}%)",
                                Me.Count,
                                Me.Id,
                                Me.Cuts.Count,
                                Me.CutsCountTotal1Pg,
                                Me.GainInfo.GainProz.R1())
            End Get
        End Property


        <Description("alle Zuschnittpositionen einzeln in einem Packmuster")>
        <XmlIgnore(), JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
        Public Overloads ReadOnly Property CutPositionsTotal() As TotalItemLst(Of ResultPosition)
            Get

                ' The flattened list is built once from every position of every cut and then
                ' cached, so cuts or positions added after the first read do not appear in it; the
                ' cache is not serialized and is built again on the first read after loading.
                If Me._CutPositionsTotal Is Nothing Then
                    Me._CutPositionsTotal = New TotalItemLst(Of ResultPosition)
                    For Each zs As ResultCut In Me.Cuts
                        For Each cp As ResultPosition In zs.Positions
                            Me._CutPositionsTotal.AddItem(cp)
                        Next
                    Next
                End If
                Return Me._CutPositionsTotal
            End Get
        End Property
        <NonSerialized()>
        Private _CutPositionsTotal As TotalItemLst(Of ResultPosition)


        ''' <summary>
        ''' Back-reference excluded from serialization; after loading it stays Nothing until
        ''' SetOwner is called.
        ''' </summary>
        <NonSerialized()>
        Private _OwnerResult As Result
        <XmlIgnore(), JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
        Public ReadOnly Property Owner() As Result Implements IOwner(Of Result).Owner
            Get
                Return Me._OwnerResult
            End Get
        End Property
        ''' <summary>
        ''' Stores the Result owner, then passes the package to its child lists; even a Nothing
        ''' owner still runs SetChildOwners, which creates any missing lists.
        ''' </summary>
        Public Sub SetOwner(OwnerResult As Result) Implements IOwner(Of Result).SetOwner
            Me._OwnerResult = OwnerResult
            Me.SetChildOwners()
        End Sub


        <NonSerialized()>
        Private _OwnerSubResult As SubResult
        ''' <summary>
        ''' The SubResult owner can be read only through IOwner(Of SubResult); the public Owner
        ''' property always returns the Result owner.
        ''' </summary>
        <XmlIgnore(), JsonIgnore(Condition:=JsonIgnoreCondition.Always)>
        Private ReadOnly Property Owner1() As SubResult Implements IOwner(Of SubResult).Owner
            Get
                Return Me._OwnerSubResult
            End Get
        End Property
        ''' <summary>
        ''' Works like SetOwner but for the SubResult. The two owners are stored independently, and
        ''' setting one does not clear the other.
        ''' </summary>
        Public Sub SetOwnerSubResult(Owner As SubResult)
            Me._OwnerSubResult = Owner
            Me.SetChildOwners()
        End Sub
        Private Sub SetOwner1(Owner As SubResult) Implements IOwner(Of SubResult).SetOwner
            Me.SetOwnerSubResult(Owner)
        End Sub
        Public Function GetName() As String
            ' Id 7 gives "PM7".
            Return String.Format("PM{0}", Me.Id)
        End Function


#End Region

        Public ReadOnly Property SourceBlanc() As SourceBlanc
            Get
                ' The null-conditional chain yields Nothing when no owning Source can be reached;
                ' otherwise the blank is looked up by SourceBlancId in that Source's Blancs.
                Return Me.GetOwnerSource?.Blancs.ItemById(Me.SourceBlancId)
            End Get
        End Property
        <DisplayAttribute(Name:="Rohling", ShortName:="Rohling")>
        <Description("Rohling, für den das Packmuster entstanden ist")>
        Public ReadOnly Property SourceBlancName() As String
            Get
                ' Nothing whenever SourceBlanc cannot be resolved.
                Return Me.SourceBlanc?.NameObject
            End Get
        End Property

        ''' <summary>
        ''' Passes this package with each child list to DoSetOwnerToList. Reading the properties
        ''' here creates empty lists where none existed, and CuttingApproaches is left out.
        ''' </summary>
        Private Sub SetChildOwners()
            DoSetOwnerToList(Me, Me.Cuts)
            DoSetOwnerToList(Me, Me.RestsAll)
            DoSetOwnerToList(Me, Me.RestsAccordingToParameters)
            DoSetOwnerToList(Me, Me.Wastes)
            DoSetOwnerToList(Me, Me.GuillotineSnips)
        End Sub

        ''' <summary>
        ''' Only the Result owner is followed, first to its Owner and then to that Owner's Source. A
        ''' package attached only to a SubResult, or any missing link in the chain, yields Nothing.
        ''' </summary>
        Public Function GetOwnerSource() As SourceBase
            If Me.Owner Is Nothing Then
                Return Me.Owner?.Owner?.Source
            Else
                Return Me.Owner?.Owner?.Source
            End If
        End Function
    End Class
End Namespace
