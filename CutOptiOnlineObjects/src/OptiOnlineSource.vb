' Holds one cutting project: its materials, blanks, cuts, protectors and parameters, plus name,
' info, creation time and a single-material mode. ToCalcSource turns the project into an
' OptiObjects.Source for calculation, taking only blanks and cuts whose Use is set, and in
' single-material mode replacing the materials with one keyless material. Child lists are created
' on first read, so callers never get Nothing from them. The two list classes total the Count of
' their items, and OptiOnlineWebSource bundles a project with an account and byte data.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel
Imports IOptiObjects.ExtensionIEnumerable
Imports DorraLor.Extensions
Imports RensaBex
Imports IOptiObjects
Imports System.Xml.Serialization
Imports DorraLor.Ex
Imports DorraLor.Attr
Imports CutOptiOnlineObjects.Helpers
Imports DorraLor

<Serializable()> Public Class OptiOnlineSource
    Inherits Base.IdTag

#Region "Variables"

    Private _Flags As ListIntInt
    Private _ProjectName As String
    Private _DateUtcCreated As DateTime = DateTime.UtcNow
    ''' <summary>
    ''' True only while DateCreated's setter writes through DateUtcCreated, so DateUtcCreated's
    ''' setter does not announce a DateCreated change for that write.
    ''' </summary>
    Private IstFromProp As Boolean = False
    Private _Info As String
    Private _OnlyOneMaterialUse As Boolean
    ''' <summary>
    ''' This field and the next one are read only when OnlyOneMaterialUse is True, in ToCalcSource,
    ''' GetDimensionMulti and the info-value methods.
    ''' </summary>
    Private _OnlyOneMaterialCutWidth As Double = 0
    Private _OnlyOneMaterialDimension As DimensionEnum = DimensionEnum.Dim2
    Private _TypSaveTarget As En.TypSaveTargetEnum = En.TypSaveTargetEnum.LokalFilesystem

#Region "ChildNodes"


    ' auch alle Zuschnitte und Rohlinge brauchen einen Zugang zu den Materialien
    Protected _Protectors As OptiObjects.ProtectorLst
    Protected _Materials As OptiOnlineMaterialLst

    Private _Blancs As OptiOnlineSourceBlancLst
    Private _Cuts As OptiOnlineSourceCutLst

    Private _Parameter As OptiObjects.Parameter
#End Region

#End Region

#Region "Properties"

    ''' <summary>
    ''' The setter assigns directly without SetValue, so no change notification is raised, and
    ''' assigning Nothing just makes the next read create an empty list.
    ''' </summary>
    Public Property Flags As ListIntInt
        Get
            If _Flags Is Nothing Then
                _Flags = New ListIntInt
            End If
            Return _Flags
        End Get
        Set(value As ListIntInt)
            _Flags = value
        End Set
    End Property


    <DisplayAttribute(Name:="Projektname", ShortName:="")>
    <Description("der Name des Projekts")>
    Public Property ProjectName As String
        Get
            Return _ProjectName.Ok
        End Get
        Set(ByVal value As String)
            SetValue(_ProjectName, value)
        End Set
    End Property

    <DisplayAttribute(Name:="Datum Utc erstellt am", ShortName:="Datum Utc\erstellt")>
    <Description("Datum Utc erstellt")>
    <[ReadOnly](True)>
    <DorraLor.Attr.Daten.Format(DisplayFormat:="dd.MM.yy HH:mm:ss", FormatType:=DorraLor.En.Dx.FormatType.DateTime)>
    Public Property DateUtcCreated As DateTime
        Get
            Return _DateUtcCreated
        End Get
        Set(ByVal value As DateTime)
            ' DateCreated is derived from this field, so when SetValue returns True and the write
            ' did not come from DateCreated, that property's change is announced too.
            If SetValue(_DateUtcCreated, value) Then
                If Not IstFromProp Then OnPropertyChanged(NameOf(DateCreated))
            End If
        End Set
    End Property


    <[ReadOnly](True)>
    <DisplayAttribute(Name:="Erstellt am", ShortName:="Datum\erstellt")>
    <Description("Datum erstellt")>
    <DorraLor.Attr.Daten.Format(DisplayFormat:="dd.MM.yy HH:mm:ss", FormatType:=DorraLor.En.Dx.FormatType.DateTime)>
    <XmlIgnore>
    Public Property DateCreated As DateTime
        Get
            ' Only the UTC value is stored and serialized; this property is XmlIgnore and converts
            ' on every read, e.g. 10:00 UTC read on a UTC+1 machine gives 11:00.
            Return DateUtcCreated.ToLocalTime
        End Get
        Set(value As DateTime)
            ' The flag must be set before the write and reset after it, or DateUtcCreated's setter
            ' would raise a second notification for DateCreated.
            IstFromProp = True
            SetValue(DateUtcCreated, value.ToUniversalTime)
            IstFromProp = False
        End Set
    End Property

    <DisplayAttribute(Name:="Infos", ShortName:="")>
    <Description("weitere Infos zum Projekt")>
    Public Property ProjectInfo As String
        Get
            Return _Info
        End Get
        Set(ByVal value As String)
            SetValue(_Info, value)
        End Set
    End Property

    <DefaultValue(False)>
    <Attributes.CanStandard>
    Public Property OnlyOneMaterialUse As Boolean
        Get
            Return _OnlyOneMaterialUse
        End Get
        Set(value As Boolean)
            SetValue(_OnlyOneMaterialUse, value)
        End Set
    End Property


    <DisplayAttribute(Name:="Schnittbreite", ShortName:="Schnitt\nbreite", Description:="Schnittbreite des Sägeblattes für dies Material")>
    <Attributes.VarInfoAttribute("", TypFormatEnum.Format10bei3)>
    <DefaultValue(0.0)>
    <Attributes.CanStandard>
    Public Property OnlyOneMaterialCutWidth As Double
        Get
            Return _OnlyOneMaterialCutWidth
        End Get
        Set(value As Double)
            SetValue(_OnlyOneMaterialCutWidth, value)
        End Set
    End Property


    <DisplayAttribute(Name:="Optimierungstyp", ShortName:="Opti\nTyp", Description:="Optimierungstyp für dieses Material (Dim1=Stangen, Dim2=Platten")>
    <DefaultValue(DimensionEnum.Dim2)>
    <Attributes.CanStandard>
    Public Property OnlyOneMaterialDimension As DimensionEnum
        Get
            Return _OnlyOneMaterialDimension
        End Get
        Set(value As DimensionEnum)
            SetValue(_OnlyOneMaterialDimension, value)
        End Set
    End Property


    <DisplayAttribute(Name:="Save-Typ", ShortName:="Save\nTyp", Description:="wo wir Projekt gespeichert")>
    <DefaultValue(En.TypSaveTargetEnum.LokalFilesystem)>
    <[ReadOnly](True)>
    Public Property TypSaveTarget As En.TypSaveTargetEnum
        Get
            Return _TypSaveTarget
        End Get
        Set(value As En.TypSaveTargetEnum)
            SetValue(_TypSaveTarget, value)
        End Set
    End Property


    ''' <summary>
    ''' This getter and the getters of the other child lists below create an empty list when the
    ''' field is Nothing, so setting one to Nothing only lasts until its next read.
    ''' </summary>
    Public Property Protectors As OptiObjects.ProtectorLst
        Get
            If _Protectors Is Nothing Then _Protectors = New OptiObjects.ProtectorLst
            Return _Protectors
        End Get
        Set(value As OptiObjects.ProtectorLst)
            SetValue(_Protectors, value)
        End Set
    End Property


    Public Property Materials As OptiOnlineMaterialLst
        Get
            If _Materials Is Nothing Then _Materials = New OptiOnlineMaterialLst
            Return _Materials
        End Get
        Set(value As OptiOnlineMaterialLst)
            SetValue(_Materials, value)
        End Set
    End Property

    Public Property Blancs As OptiOnlineSourceBlancLst
        Get
            If _Blancs Is Nothing Then _Blancs = New OptiOnlineSourceBlancLst
            Return _Blancs
        End Get
        Set(value As OptiOnlineSourceBlancLst)
            SetValue(_Blancs, value)
        End Set
    End Property

    Public Property Cuts As OptiOnlineSourceCutLst
        Get
            If _Cuts Is Nothing Then _Cuts = New OptiOnlineSourceCutLst
            Return _Cuts
        End Get
        Set(value As OptiOnlineSourceCutLst)
            SetValue(_Cuts, value)
        End Set
    End Property


    Public Property Parameter As OptiObjects.Parameter
        Get
            If _Parameter Is Nothing Then _Parameter = New OptiObjects.Parameter
            Return _Parameter
        End Get
        Set(value As OptiObjects.Parameter)
            SetValue(_Parameter, value)
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Builds the calculation input; the returned object is a clone, and the key clearing at the
    ''' end is done on that clone because Ret's lists hold this project's own blank and cut objects.
    ''' </summary>
    Public Function ToCalcSource() As OptiObjects.Source


        Dim Ret As New OptiObjects.Source

        ' zuerst die Protektoren kopieren, diese brauchen wir immer
        Ret.Protectors = Protectors

        ' wenn wir die drei nur auf einer Problemtafel berechnen, dann kopieren wir nur ein Material und die Key's geben wir in allen drei Listen frei
        ' d.h. alle Rohlinge, Ein- und Ausschnitte haben keinen Key
        If OnlyOneMaterialUse Then
            ' In single-material mode the Materials list is ignored completely, and one material
            ' with an empty key carries the project's dimension and cut width.
            Ret.Materials.Add(New OptiObjects.Material With {.Key = "", .Dimension = OnlyOneMaterialDimension, .CutWidth = OnlyOneMaterialCutWidth})
        Else
            For Each Mat In Materials
                Ret.Materials.Add(Mat)
            Next
        End If

        For Each Blanc In Blancs
            ' Blanks with Use = False are left out here; the cut loop below works the same way.
            If Blanc.Use Then Ret.Blancs.Add(Blanc)
        Next

        ' durch alle ein- und Ausschnitte durchgehen und die hinzufügen, daaus soll dann der Optischnitt entstehen
        For Each Cut In Cuts
            If Cut.Use Then Ret.Cuts.Add(Cut)
        Next

        ' die Umfangparameter
        Ret.Parameter = Parameter

        ' Everything from here on acts on RetCopy, so this project's MaterialKey values stay as
        ' they were.
        Dim RetCopy = Ret.CloneDeepOfT(Of OptiObjects.Source)()

        ' wenn wir einen Material nur zu verwenden, dann geben wir die Keys in Ein und Aussschnitte frei 
        If OnlyOneMaterialUse Then
            ' Empty keys on blanks and cuts match the single keyless material added above.
            For Each Blanc In RetCopy.Blancs
                Blanc.MaterialKey = ""
            Next
            For Each Cut In RetCopy.Cuts
                Cut.MaterialKey = ""
            Next
        End If


        Return RetCopy
    End Function

    ''' <summary>
    ''' The dimension passed on is nix unless single-material mode is on, then it is
    ''' OnlyOneMaterialDimension; blanks and cuts are handled with the same Materials list and
    ''' value.
    ''' </summary>
    Sub SetInfoValues_RoZu()
        Dim TypDimensionMaterialNotFound As TypDimensionEnum = TypDimensionEnum.nix
        If OnlyOneMaterialUse Then TypDimensionMaterialNotFound = OnlyOneMaterialDimension
        FktInfoValues.SetInfoValues_RoZu(Blancs, Materials, TypDimensionMaterialNotFound)
        FktInfoValues.SetInfoValues_RoZu(Cuts, Materials, TypDimensionMaterialNotFound)
    End Sub

    Sub SetInfoValuesToItem(SourceItem As Base.SourceItem)
        Dim TypDimensionMaterialNotFound As TypDimensionEnum = TypDimensionEnum.nix
        If OnlyOneMaterialUse Then TypDimensionMaterialNotFound = OnlyOneMaterialDimension
        FktInfoValues.SetInfoValues_SourceItem(SourceItem, Materials, TypDimensionMaterialNotFound)
    End Sub


    ''' <summary>
    ''' Copies the project contents and settings. Protectors, Parameter and TypSaveTarget are not
    ''' copied and keep their current values.
    ''' </summary>
    Public Overloads Sub AssignFrom(Source As OptiOnlineSource)

        ' wir kopieren nur die Bestandteile des Projektes aber nicht die Berechnungsergebnisse
        ClearAndAddItemRange(Of OptiOnlineMaterial)(Materials, Source.Materials)
        ClearAndAddItemRange(Of OptiOnlineSourceBlanc)(Blancs, Source.Blancs)
        ClearAndAddItemRange(Of OptiOnlineSourceCut)(Cuts, Source.Cuts)
        ClearAndAddItemRange(Of ValueIntInt)(Flags, Source.Flags)

        OnlyOneMaterialCutWidth = Source.OnlyOneMaterialCutWidth
        OnlyOneMaterialDimension = Source.OnlyOneMaterialDimension
        OnlyOneMaterialUse = Source.OnlyOneMaterialUse

        ProjectName = Source.ProjectName
        ProjectInfo = Source.ProjectInfo
        ' Assigned through the property, so a changed value also raises the DateCreated
        ' notification.
        DateUtcCreated = Source.DateUtcCreated


    End Sub

    Sub CheckValidElements()
        ' zuerst prüfen, ob die Bestandteile überhaupt eine Menge > 0 haben

        Dim Msg As String = ""

        ' Select Case True takes only the first true case, so only one message is raised: with no
        ' blanks and no cuts the error names only the blanks. Materials are required only when
        ' single-material mode is off.
        Select Case True
            Case Blancs.Count = 0
                Msg = "Keine Rohlinge angegeben"

            Case Cuts.Count = 0
                Msg = "Keine Zuschnitte angegeben"

            Case Not OnlyOneMaterialUse AndAlso Materials.Count = 0
                Msg = "Keine Materialien angegeben"

        End Select

        ' An empty Msg means all checks passed; the method returns nothing and signals failure
        ' only by this exception.
        If Msg <> "" Then Throw New ExceptionInfo(Msg, Typ.Info)

    End Sub

    Public Function GetUsedMaterialKeys() As List(Of String)
        Return GetUsedMaterialKeys(True, True)
    End Function


    ''' <summary>
    ''' Only items with Use set are taken, blanks before cuts. GroupBy keeps the order in which keys
    ''' first appear, so blank keys A, B, A and cut keys B, C give A, B, C. With both flags False
    ''' the list is empty. Keys are read as stored, so in single-material mode they are not the
    ''' empty keys that ToCalcSource produces.
    ''' </summary>
    Public Function GetUsedMaterialKeys(ForCuts As Boolean, ForBlancs As Boolean) As List(Of String)
        Dim SourceList As New List(Of Base.SourceItem)
        If ForBlancs Then SourceList.AddRange(Blancs.Where(Function(x) x.Use))
        If ForCuts Then SourceList.AddRange(Cuts.Where(Function(x) x.Use))

        Dim Groups = SourceList.GroupBy(Function(x) x.MaterialKey)
        Dim Ret As New List(Of String)
        For Each Grp In Groups
            Ret.Add(Grp.Key)
        Next
        Return Ret
    End Function

    ''' <summary>
    ''' Folds the dimension of every material into one flag, or only OnlyOneMaterialDimension in
    ''' single-material mode. With no materials the result stays nix.
    ''' </summary>
    Function GetDimensionMulti() As DimensionMultiEnum

        Dim Ret As DimensionMultiEnum = DimensionMultiEnum.nix

        If OnlyOneMaterialUse Then
            CheckDimensionMulti(Ret, OnlyOneMaterialDimension)
        Else
            For Each Mat In Materials
                CheckDimensionMulti(Ret, Mat.Dimension)
            Next
        End If

        Return Ret
    End Function


    ''' <summary>
    ''' Moves ValueToSet only upward: nix to the checked dimension, the other single dimension to
    ''' Dim12. If it already equals the checked value or is Dim12, it stays unchanged, and so do
    ''' DimensionEnum values other than Dim1 and Dim2. Example: Dim2, Dim1, Dim2 gives Dim2, then
    ''' Dim12, then stays Dim12.
    ''' </summary>
    Private Shared Sub CheckDimensionMulti(ByRef ValueToSet As DimensionMultiEnum, ValueToCheck As DimensionEnum)

        Select Case ValueToCheck
            Case DimensionEnum.Dim1
                Select Case ValueToSet
                    Case DimensionMultiEnum.nix : ValueToSet = DimensionMultiEnum.Dim1
                    Case DimensionMultiEnum.Dim2 : ValueToSet = DimensionMultiEnum.Dim12
                End Select
            Case DimensionEnum.Dim2
                Select Case ValueToSet
                    Case DimensionMultiEnum.nix : ValueToSet = DimensionMultiEnum.Dim2
                    Case DimensionMultiEnum.Dim1 : ValueToSet = DimensionMultiEnum.Dim12
                End Select
        End Select

    End Sub

#End Region

#Region "Child Collections"

#End Region

End Class


<Serializable()> Public Class OptiOnlineSourceBlancLst
    Inherits Base.CollectionBaseId(Of OptiOnlineSourceBlanc)

#Region "Standard"

#End Region

#Region "Shared"

#End Region

#Region "Methoden"


    ''' <summary>
    ''' The three counters differ as follows: for items (Count 3, Use True) and (Count 2, Use
    ''' False), GetCountTotal gives 5, GetCountTotalUsed gives 3 and GetCountUsed gives 1, because
    ''' it counts entries rather than pieces.
    ''' </summary>
    Function GetCountTotal() As Integer
        Dim Ret As Integer = 0
        For Each item As OptiOnlineSourceBlanc In Me
            Ret += item.Count
        Next
        Return Ret
    End Function

    Function GetCountTotalUsed() As Integer
        Dim Ret As Integer = 0
        For Each item As OptiOnlineSourceBlanc In Me
            If item.Use Then Ret += item.Count
        Next
        Return Ret
    End Function

    Function GetCountUsed() As Integer
        Dim Ret As Integer = 0
        For Each item As OptiOnlineSourceBlanc In Me
            If item.Use Then Ret += 1
        Next
        Return Ret
    End Function


#End Region

#Region "Properties"

#End Region

End Class

''' <summary>
''' Adds nothing to SourceBlanc; being a separate type, it is the item type of the project's blank
''' list and is added as it stands to the calculation Source in ToCalcSource.
''' </summary>
<Serializable()> <Description("Rohlinge")> Public Class OptiOnlineSourceBlanc
    Inherits OptiObjects.SourceBlanc

#Region "Variables"

#End Region

#Region "Properties"

#End Region


End Class

<Serializable()> Public Class OptiOnlineSourceCutLst
    Inherits Base.CollectionBaseId(Of OptiOnlineSourceCut)

#Region "Standard"

#End Region

#Region "Shared"


#End Region

#Region "Methoden"


    ''' <summary>
    ''' Works like the blank list's counters: GetCountTotal sums every Count, GetCountTotalUsed sums
    ''' Count only for Use items, and GetCountUsed counts Use entries.
    ''' </summary>
    Function GetCountTotal() As Integer
        Dim Ret As Integer = 0
        For Each item As OptiOnlineSourceCut In Me
            Ret += item.Count
        Next
        Return Ret
    End Function

    Function GetCountTotalUsed() As Integer
        Dim Ret As Integer = 0
        For Each item As OptiOnlineSourceCut In Me
            If item.Use Then Ret += item.Count
        Next
        Return Ret
    End Function

    Function GetCountUsed() As Integer
        Dim Ret As Integer = 0
        For Each item As OptiOnlineSourceCut In Me
            If item.Use Then Ret += 1
        Next
        Return Ret
    End Function

#End Region

#Region "Properties"

#End Region
End Class

''' <summary>
''' Adds nothing to SourceCut; it is the item type of the project's cut list, and ToCalcSource
''' passes its instances on to the calculation Source.
''' </summary>
<Serializable()> Public Class OptiOnlineSourceCut
    Inherits OptiObjects.SourceCut


#Region "Variables"

#End Region

#Region "Properties"

#End Region
End Class

''' <summary>
''' Plain serializable holder with auto-implemented properties only. The project can travel as an
''' object or as a byte array, but nothing here keeps those two in step.
''' </summary>
<Serializable()> Public Class OptiOnlineWebSource
    Property OptiOnlineSourceBlob As Byte()
    Property OptiOnlineSource As OptiOnlineSource
    Property Account As OptiOnlineAccount
    Property TicketNumber As String
    Property UserInfo As String
    Property Flags As Byte()
End Class
