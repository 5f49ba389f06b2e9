Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Windows.Forms
Imports System.Drawing
Imports DorraLor.Extensions

<Description("setzt LayoutInfos für Laden und Speichern aus Datenbank")>
<ProvideProperty("AutoLayout", GetType(Component))>
<ToolboxBitmap("d:\ProjekteNet5\DorraLor\_Resources\Images\Layout_16.png")>
Public Class AutoLayoutProvider
    Inherits DorraLor.Components.ComponentWithContainer
    Implements IExtenderProvider 'implements the standard extender interface 
    Implements ISupportInitialize
    Private IsInitedAtRuntime As Boolean = False

    ''' <summary>
    ''' Nothing wenn noch nix usefull instanziiert ist
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property UseComponents As Helpers.cUseComponents

    <Description("dient diversen Auswertungen für EndUser")>
    Public Property TagKennung As String = ""

    Public Event BuildingTree As EventHandler(Of System.ComponentModel.CancelEventArgs)
    Public Event RestoringComponent As EventHandler(Of GlobalEvents.LayoutRestoredEventArgs)
    Public Event RestoredComponent As EventHandler(Of GlobalEvents.LayoutRestoredEventArgs)
#Region "Properties"
    Public ReadOnly Property UsedObjectsCount As Integer
        Get
            Dim IntRet As Integer = 0
            For Each JLayout In InnerDictionary.Values
                If JLayout.Use Then
                    IntRet += 1
                End If
            Next
            Return IntRet
        End Get
    End Property

    Private m_InnerDictionary As Helpers.AutoLayouts = New Helpers.AutoLayouts

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property InnerDictionary As Helpers.AutoLayouts
        Get
            Return m_InnerDictionary
        End Get
        Set(value As Helpers.AutoLayouts)
            m_InnerDictionary = value
        End Set
    End Property
    <DefaultValue(True)>
    Public Property IsActiv As Boolean = True
    <DefaultValue(True)>
    Public Property ZusatzAll As String

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public ReadOnly Property SupportedTypes As ReadOnlyCollection(Of String)
        Get
            Dim ERet As New List(Of String)
            For Each jTyp In GlobalSettings.TypesToUse
                ERet.Add(jTyp.TypeComponente.Name)
            Next
            Return ERet.AsReadOnly
        End Get
    End Property

#End Region

    ''' <summary>
    ''' liefert ein Autlayout für Component oder nothing oder Standart zurück
    ''' </summary>
    ''' <param name="item">Component</param>
    Public Function GetAutoLayout([item] As component) As Helpers.AutoLayout
        If InnerDictionary.ContainsKey(item) Then
            Return InnerDictionary.Item(item)
        Else
            Dim ERet As Helpers.AutoLayout = Nothing
            Try
                ERet = New Helpers.AutoLayout
                ERet.SetStandard(item)
            Catch ex As Exception
                MsgBox("GetAutoLayout" & vbNewLine &
                       ex.Message)
            End Try
            Return ERet
        End If
    End Function

    ''' <summary>
    ''' setzt das Autlayout für Component
    ''' </summary>
    ''' <param name="item">Component</param>
    ''' <param name="Value">AutoLayout</param>
    Public Sub SetAutoLayout([item] As component, value As Helpers.AutoLayout)
        Try

            If InnerDictionary.ContainsKey(item) Then
                InnerDictionary.Item(item) = value
            Else
                InnerDictionary.Add(item, value)
            End If
        Catch ex As Exception
            MsgBox("SetAutoLayout" & vbNewLine &
                   ex.Message)
        End Try
    End Sub
    Public Function CanExtend(extendee As Object) As Boolean Implements System.ComponentModel.IExtenderProvider.CanExtend
        Dim JTyp As Type = extendee.GetType
        Dim ERet As Boolean = GlobalSettings.TypesToUse.ItemByTypeComponente(JTyp) IsNot Nothing
        If ERet Then
            If GlobalSettings.TypesToUse.ItemByTypeComponente(JTyp) IsNot Nothing Then
                If GetType(UserControl).IsAssignableFrom(JTyp) Then
                    If extendee Is ContainerControl Then
                        ERet = False
                    End If
                End If
            End If
        End If
        Return ERet
    End Function

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        If IsDesignerHosted Then
        Else
            If IsActiv Then
                DorraLor.WinForms.GlobalEvents.OnMessageComponetInitialized(Me)
                FktTry.TrySub(ContainerControl, AddressOf DoFirstInitRuntime, True, Nothing)
            End If
        End If
    End Sub

#Region "Comp and items"

    Default Friend ReadOnly Property ItemByComponent(Component As component) As KeyValuePair(Of component, Helpers.AutoLayout)
        Get
            For Each jKey In InnerDictionary
                If jKey.Key Is Component Then
                    Return jKey
                End If
            Next
            Return Nothing
        End Get
    End Property
    Friend ReadOnly Property ItemByAutoLayout(AutoLayout As Helpers.AutoLayout) As KeyValuePair(Of component, Helpers.AutoLayout)
        Get
            For Each jKey In InnerDictionary
                If jKey.Value Is AutoLayout Then
                    Return jKey
                End If
            Next
            Return Nothing
        End Get
    End Property

#End Region 'Comp and items

    Private Sub DoFirstInitRuntime()

        If Not IsActiv Then

        Else
            DoBuildComponentsTree()
        End If
    End Sub

#Region "Use get ComponentsTree"
    Public Sub DoBuildComponentsTree()
        If IsInitedAtRuntime Then
            Return
        End If
        Dim CE As New CancelEventArgs
        RaiseEvent BuildingTree(Me, CE)
        If CE.Cancel Then
            Return
        End If
        IsInitedAtRuntime = True
        UseComponents = New Helpers.cUseComponents
        UseComponents.BuildTreeInItems(Me)
    End Sub

#End Region 'Use get ComponentsTree

    Private Sub EH_ContainerLoad(sender As Control, e As EventArgs)
    End Sub

    Public Overrides Sub OnChangedContainerControl()
        MyBase.OnChangedContainerControl()
    End Sub

    Public Function DoLayoutRestore() As component()
        If UseComponents Is Nothing Then Return New component() {}
        Return UseComponents.DoLayoutRestore
    End Function
    Public Function DoLayoutSave() As component()
        If UseComponents Is Nothing Then Return New component() {}
        Return UseComponents.DoLayoutSave
    End Function

    Public Sub DoSetzeZusatzInAlleItems(Zusatz As String)
        For Each JLayout As Helpers.AutoLayout In InnerDictionary.Values
            If JLayout.Use Then
                JLayout.Zusatz = Zusatz
            End If
        Next
    End Sub
    Public Sub DoAppendZusatzInAlleItems(ZusatzDazu As String)
        For Each JLayout As Helpers.AutoLayout In InnerDictionary.Values
            If JLayout.Use Then
                JLayout.Zusatz += ZusatzDazu
            End If
        Next
    End Sub

    Public Sub DoAppendTextToKey(TextToAppend As String)
        For Each JLayout As Helpers.AutoLayout In InnerDictionary.Values
            If JLayout.Use Then
                JLayout.Key += TextToAppend
            End If
        Next
    End Sub

    Friend Sub OnRestoringComponent(e As GlobalEvents.LayoutRestoredEventArgs)
        RaiseEvent RestoringComponent(Me, e)
    End Sub
    Friend Sub OnRestoredComponent(e As GlobalEvents.LayoutRestoredEventArgs)
        RaiseEvent RestoredComponent(Me, e)
    End Sub

    Public Function GetActiveItems() As List(Of KeyValuePair(Of Component, Helpers.AutoLayout))
        Dim ERet As New List(Of KeyValuePair(Of Component, Helpers.AutoLayout))
        For Each JItem In InnerDictionary
            If JItem.Value.IsUsed Then
                ERet.Add(JItem)
            End If
        Next
        Return ERet
    End Function
    Public Function GetItemForComponent(Key As Component) As KeyValuePair(Of Component, Helpers.AutoLayout)
        For Each JItem In InnerDictionary
            If JItem.Key Is Key Then
                Return JItem
            End If
        Next
        Return Nothing
    End Function
    Public Overrides Function [ToString]() As String
        Dim ERet As String = Me.GetType.Name
        Dim JZusatz As String = ""
        Dim JAnz As Integer = 0
        If UseComponents IsNot Nothing Then
            For Each jItem In UseComponents
                Dim jlayout As Helpers.AutoLayout = jItem.AutoLayout
                If jlayout.IsUsed Then
                    JZusatz.ThRef(jItem.AutoLayout.Key, ", ")
                    JAnz += 1
                End If
            Next
        End If
        ERet &= $" - Anz={JAnz}"
        ERet.ThRef(JZusatz, ": ")
        Return ERet
    End Function
End Class
