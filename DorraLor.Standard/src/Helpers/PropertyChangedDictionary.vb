' Keeps the values of a derived class's properties in a string-keyed dictionary and raises change
' events around each write. A property accessor calls GetValue or SetValue without a name, and
' CallerMemberName supplies the property's own name as the key. On first access to a key,
' CheckItem reflects on the property to seed a default value. Each write compares the old and new
' values, raises a cancellable PropertyChanging, stores the value and then raises PropertyChanged.
' Both events first pass through RaisingEvent, which can veto them, and DoNotFireEventChanged
' suppresses them entirely.
Option Strict On
Imports System.Reflection
Imports System.Xml.Serialization
Imports DorraLor.Extensions
Imports System.ComponentModel
Imports DorraLor.Helpers.XML

Namespace Helpers
    <Serializable, TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class PropertyChangedDictionary
        Implements ComponentModel.INotifyPropertyChanged
        Implements ICloneable

#Region "Declarations"

        ''' <summary>
        ''' Backing store for List; it stays Nothing until the List getter first reads it.
        ''' </summary>
        Dim mList As SerializableDictionary(Of String, Object)

        <NonSerialized>
        Private _DoNotFireEventChanged As Boolean = False

#End Region

#Region "Events"

        ''' <summary>
        ''' In VB, NonSerialized on an event applies to its hidden delegate field, so subscribed
        ''' handlers are left out of serialization.
        ''' </summary>
        <NonSerialized>
        Public Event RaisingEvent(ByVal Sender As Object, ByVal e As RaisingEventEventArgs)

        <NonSerialized>
        Public Event PropertyChanged(ByVal obj As System.Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        <NonSerialized>
        Public Event PropertyChanging(ByVal Sender As Object, ByVal e As ePropertyChanging)

        <NonSerialized>
        Public Event CreatedSaveList As EventHandler

        <NonSerialized>
        Public Event AddingPropertyToList(ByVal Sender As PropertyChangedDictionary, ByVal e As eAddingPropertyToList)

#End Region

        ''' <summary>
        ''' A RaisingEvent handler that sets Cancel stops only the notification that follows; the
        ''' dictionary write in pSet still happens.
        ''' </summary>
        Public Class RaisingEventEventArgs
            Inherits System.ComponentModel.CancelEventArgs
            Public ReadOnly Property EventArgs As EventArgs
            Friend Sub New(ByVal EventArgs As EventArgs)
                MyBase.New
                Me.EventArgs = EventArgs
            End Sub
        End Class

        <Browsable(False), XmlIgnore>
        Public Property List As SerializableDictionary(Of String, Object)
            Get
                ' If List is later set to Nothing, the next read creates a fresh dictionary and
                ' raises CreatedSaveList again.
                If mList Is Nothing Then
                    mList = New SerializableDictionary(Of String, Object)
                    OnCreatedSaveList()
                End If
                Return mList
            End Get
            Set(ByVal value As SerializableDictionary(Of String, Object))
                mList = value
            End Set
        End Property

        <Browsable(False), XmlIgnore, DefaultValue(False)>
        Public Property DoNotFireEventChanged As Boolean
            Get
                Return _DoNotFireEventChanged
            End Get
            Set(ByVal value As Boolean)
                _DoNotFireEventChanged = value
            End Set
        End Property

        ''' <summary>
        ''' The args are returned so the caller can read Cancel after every handler has run.
        ''' </summary>
        Private Function OnRaisingEvent(ByVal EventArgs As EventArgs) As RaisingEventEventArgs
            Dim e As New RaisingEventEventArgs(EventArgs)
            RaiseEvent RaisingEvent(Me, e)
            Return e
        End Function

        Public Sub OnPropertyChanged(ByVal e As ePropertyChanged)
            If DoNotFireEventChanged Then Return

            Dim OnRaisingEventEventArgs As RaisingEventEventArgs = OnRaisingEvent(e)
            If OnRaisingEventEventArgs.Cancel Then Return

            DoRaiseEvent(e)
        End Sub

        ''' <summary>
        ''' When suppressed here, the args' Cancel stays False and ValueNew stays unchanged, so pSet
        ''' still stores the value, just silently.
        ''' </summary>
        Public Sub OnPropertyChanging(ByVal e As ePropertyChanging)
            If DoNotFireEventChanged Then Return

            Dim OnRaisingEventEventArgs As RaisingEventEventArgs = OnRaisingEvent(e)
            If OnRaisingEventEventArgs.Cancel Then Return

            DoRaiseEvent(e)
        End Sub

        ''' <summary>
        ''' Dispatch is by exact runtime type: a subclass of either args class, or any other
        ''' EventArgs, raises nothing.
        ''' </summary>
        Public Sub DoRaiseEvent(ByVal e As EventArgs)
            Dim TypeE As Type = e.GetType
            Select Case True
                Case TypeE Is GetType(ePropertyChanging)
                    RaiseEvent PropertyChanging(Me, DirectCast(e, ePropertyChanging))
                Case TypeE Is GetType(ePropertyChanged)
                    RaiseEvent PropertyChanged(Me, DirectCast(e, ePropertyChanged))
            End Select
        End Sub

        Public Sub OnCreatedSaveList()
            RaiseEvent CreatedSaveList(Me, EventArgs.Empty)
        End Sub

        Public Sub OnAddingPropertyToList(ByVal e As eAddingPropertyToList)
            RaiseEvent AddingPropertyToList(Me, e)
        End Sub

        ''' <summary>
        ''' Called with no name from inside a property named Width, CallerMemberName passes "Width"
        ''' as the key.
        ''' </summary>
        Public Function GetValue(<System.Runtime.CompilerServices.CallerMemberName()> Optional ByVal PropertyName As String = Nothing) As Object
            Return pGet(PropertyName)
        End Function

        Public Function GetValue(Of T)(<System.Runtime.CompilerServices.CallerMemberName()> Optional ByVal PropertyName As String = Nothing) As T
            Return CType(pGet(PropertyName), T)
        End Function

        ''' <summary>
        ''' The typed overloads differ only in how the argument binds; each boxes the value and
        ''' hands it to pSet.
        ''' </summary>
        Public Function SetValue(ByVal Value As Double, <System.Runtime.CompilerServices.CallerMemberName()> Optional ByVal PropertyName As String = Nothing) As Boolean
            Return pSet(PropertyName, Value)
        End Function

        Public Function SetValue(ByVal Value As Integer, <System.Runtime.CompilerServices.CallerMemberName()> Optional ByVal PropertyName As String = Nothing) As Boolean
            Return pSet(PropertyName, Value)
        End Function

        Public Function SetValue(ByVal Value As Boolean, <System.Runtime.CompilerServices.CallerMemberName()> Optional ByVal PropertyName As String = Nothing) As Boolean
            Return pSet(PropertyName, Value)
        End Function

        Public Function SetValue(ByVal Value As String, <System.Runtime.CompilerServices.CallerMemberName()> Optional ByVal PropertyName As String = Nothing) As Boolean
            Return pSet(PropertyName, Value)
        End Function

        Public Function SetValue(ByVal Value As Date, <System.Runtime.CompilerServices.CallerMemberName()> Optional ByVal PropertyName As String = Nothing) As Boolean
            Return pSet(PropertyName, Value)
        End Function

        Public Function SetValue(Of T)(ByVal Value As T, <System.Runtime.CompilerServices.CallerMemberName()> Optional ByVal PropertyName As String = Nothing) As Boolean
            Return pSet(PropertyName, Value)
        End Function

        Public Function SetValue(ByVal Value As Object, <System.Runtime.CompilerServices.CallerMemberName()> Optional ByVal PropertyName As String = Nothing) As Boolean
            Return pSet(PropertyName, Value)
        End Function

        ''' <summary>
        ''' CheckItem runs first, so the key is guaranteed to exist before the indexer reads it.
        ''' </summary>
        Protected Function pGet(ByVal PropertyName As String) As Object
            CheckItem(PropertyName)
            Return List(PropertyName)
        End Function

        ''' <summary>
        ''' Example: with Count holding 0, SetValue(5) raises Changing (0 to 5), stores 5, raises
        ''' Changed and returns True; calling SetValue(5) again returns False and raises nothing.
        ''' </summary>
        Protected Function pSet(ByVal PropertyName As String, ByVal Value As Object) As Boolean

            CheckItem(PropertyName)

            Dim OldValue As Object = List.Item(PropertyName)
            ' Object.Equals also compares types, so a boxed Integer 5 and a boxed Double 5.0 count
            ' as different and trigger a change.
            If Not Equal(OldValue, Value) Then

                Dim ePropertyChanging As New ePropertyChanging(PropertyName, OldValue, Value)
                OnPropertyChanging(ePropertyChanging)

                If Not ePropertyChanging.Cancel Then

                    ' A Changing handler may replace the new value; the replacement is stored
                    ' without being compared against the old value again.
                    Value = ePropertyChanging.ValueNew
                    List.Item(PropertyName) = Value

                    OnPropertyChanged(New ePropertyChanged(PropertyName, OldValue, Value))

                    Return True
                End If
            End If

            Return False
        End Function

        ''' <summary>
        ''' Seeds a missing key from reflection. If Name is not a public property of the runtime
        ''' type, PropertyInfo is Nothing and reading PropertyType throws.
        ''' </summary>
        Private Sub CheckItem(ByVal Name As String)

            Dim ePropertyInfo As eAddingPropertyToList

            Try
                If List.ContainsKey(Name) = False Then
                    Dim PropertyInfo As PropertyInfo = Me.GetType.GetProperty(Name)
                    Dim PropertyType As Type = PropertyInfo.PropertyType
                    Dim DefaultValue As Object
                    DefaultValue = Nothing
                    Dim DefaultValueAttribute As DefaultValueAttribute = Nothing
                    Dim Attributes() As DefaultValueAttribute
                    ' Only attributes declared directly on the property are considered (inherit is
                    ' False).
                    Attributes = DirectCast(PropertyInfo.GetCustomAttributes(GetType(DefaultValueAttribute), False), DefaultValueAttribute())
                    If Attributes.Length > 0 Then
                        DefaultValueAttribute = Attributes(0)
                    End If
                    If Not DefaultValueAttribute Is Nothing Then
                        DefaultValue = DefaultValueAttribute.Value
                    Else
                        ' String and value types such as Integer have no parameterless constructor
                        ' here, so without a DefaultValue they start as Nothing.
                        Dim ctor As ConstructorInfo = PropertyType.GetConstructor(Type.EmptyTypes)
                        Select Case True
                            ' No parameterless constructor: the default stays Nothing.
                            Case ctor Is Nothing
                            Case Else
                                ' The DefaultValueIsNothing marker lets a property with a
                                ' creatable type still start as Nothing instead of a new instance.
                                Dim DefaultValueIsNothingAttribute As Attributes.DefaultValueIsNothingAttribute = PropertyInfo.GetFirstCustomAttribute(Of Attributes.DefaultValueIsNothingAttribute)(False)
                                If DefaultValueIsNothingAttribute Is Nothing Then
                                    DefaultValue = Activator.CreateInstance(PropertyType)
                                End If
                        End Select
                    End If

                    ' AddingPropertyToList handlers can overwrite DefaultValue before it is
                    ' stored.
                    ePropertyInfo = New eAddingPropertyToList(PropertyInfo, DefaultValue)
                    OnAddingPropertyToList(ePropertyInfo)

                    ' Seeding uses Add directly, so no Changing or Changed events fire for the
                    ' initial value.
                    List.Add(Name, ePropertyInfo.DefaultValue)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Two Nothing values count as equal; otherwise the first value's Equals override decides.
        ''' </summary>
        Private Function Equal(ByVal O1 As Object, ByVal O2 As Object) As Boolean
            Return Object.Equals(O1, O2)
        End Function

#Region "Speichern / Laden"

        Public Function XmlTo() As String
            Return FktXml.ObjectToXmlString(Me)
        End Function

        Public Sub XmlToFile(ByVal Filename As String, Optional ByVal Encoding As System.Text.Encoding = Nothing)
            FktXml.ObjectSaveToXmlFile(Filename, Me, Encoding)
        End Sub

        ''' <summary>
        ''' Generic so the caller names the derived type to construct from the XML.
        ''' </summary>
        Public Shared Function XmlFrom(Of T As New)(sXML As String, ModeError As DorraLor.En.ModeError) As T
            Return FktXml.ObjectFromXmlString(Of T)(sXML, ModeError, Nothing)
        End Function

        Public Shared Function XmlFromFile(Of T As New)(ByVal Filename As String, ModeError As DorraLor.En.ModeError) As T
            Return FktXml.ObjectLoadFromXmlFile(Of T)(Filename, ModeError, Nothing, Nothing)
        End Function

#End Region

        'So viele Mal rufen, wie neue Properties hinzukamen; denn in VB.NET bei Partial-Klassen werden IMMER alle Properties geladen,
        'auch wenn im anderen Projekt ein Partial später erst aufgerufen wird (in einer Klasse), wird MindProAdmin beim Start nur die dort verfügbaren Properties laden.
        Public Sub CreateAlleKeysLautProperties()

            ' Seeds a key for every public property that is not XmlIgnore (inherited attributes
            ' checked). This skips List and DoNotFireEventChanged, and existing keys are left
            ' untouched.
            For Each P As PropertyInfo In Me.GetType.GetProperties
                Dim XmlIgnoreAttribute As XmlIgnoreAttribute = P.GetFirstCustomAttribute(Of XmlIgnoreAttribute)(True)
                If XmlIgnoreAttribute Is Nothing Then
                    CheckItem(P.Name)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Writes go through each property's setter, so dictionary-backed properties raise change
        ''' events when the value differs.
        ''' </summary>
        Public Sub SetDefaultValuesToProperties()
            For Each P As PropertyInfo In Me.GetType.GetProperties
                ' DoNotFireEventChanged carries DefaultValue(False), so this loop also switches
                ' event suppression back off.
                Dim DefaultValueAttribute As DefaultValueAttribute = P.GetFirstAttribute(Of DefaultValueAttribute)()
                If Not DefaultValueAttribute Is Nothing Then
                    P.SetValue(Me, DefaultValueAttribute.Value)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Old and new values are read-only to handlers; this is the after-the-fact notification.
        ''' </summary>
        Public Class ePropertyChanged
            Inherits System.ComponentModel.PropertyChangedEventArgs

            Private mValueOld As Object
            Private mValueNew As Object

            Public Sub New(ByVal Name As String, ByVal ValueOld As Object, ByVal ValueNew As Object)
                MyBase.New(Name)
                Me.ValueOld = ValueOld
                Me.ValueNew = ValueNew
            End Sub

            Public Property ValueOld As Object
                Get
                    Return mValueOld
                End Get
                Private Set(value As Object)
                    mValueOld = value
                End Set
            End Property

            Public Property ValueNew As Object
                Get
                    Return mValueNew
                End Get
                Private Set(value As Object)
                    mValueNew = value
                End Set
            End Property

        End Class

        ''' <summary>
        ''' Handlers may set ValueNew or Cancel; pSet reads both after raising PropertyChanging and
        ''' before storing.
        ''' </summary>
        Public Class ePropertyChanging
            Inherits System.ComponentModel.PropertyChangedEventArgs

            Private mValueOld As Object

            Public Sub New(ByVal Name As String, ByVal ValueOld As Object, ByVal ValueNew As Object)
                MyBase.New(Name)
                Me.ValueOld = ValueOld
                Me.ValueNew = ValueNew
            End Sub

            Public Property ValueOld As Object
                Get
                    Return mValueOld
                End Get
                Private Set(value As Object)
                    mValueOld = value
                End Set
            End Property

            Public Property ValueNew As Object
            Public Property Cancel As Boolean
        End Class

        ''' <summary>
        ''' DefaultValue is writable so handlers can choose the initial value stored for the key.
        ''' </summary>
        Public Class eAddingPropertyToList
            Inherits EventArgs

            Public Property PropertyInfo As PropertyInfo
            Public Property DefaultValue As Object

            Public Sub New(ByVal PropertyInfo As PropertyInfo, ByVal DefaultValue As Object)
                MyBase.New
                Me.PropertyInfo = PropertyInfo
                Me.DefaultValue = DefaultValue
            End Sub
        End Class

#Region "Cloneable"

        ''' <summary>
        ''' The copy comes from FktBlob.CloneObj and is cast back to this class.
        ''' </summary>
        Public Overridable Function Clone() As PropertyChangedDictionary
            Return DirectCast(FktBlob.CloneObj(Me), PropertyChangedDictionary)
        End Function

        ''' <summary>
        ''' Routes ICloneable through the overridable Clone, so derived overrides also apply here.
        ''' </summary>
        Private Function CloneObject() As Object Implements ICloneable.Clone
            Return Clone()
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Meant for T being the deriving class itself, which lets Clone return that type without a
    ''' cast at the call site.
    ''' </summary>
    <Serializable()>
    Public Class PropertyChangedDictionary(Of T As {PropertyChangedDictionary, New}) : Inherits PropertyChangedDictionary

        ''' <summary>
        ''' Shadows hides the base Clone rather than overriding it, so callers holding a
        ''' PropertyChangedDictionary reference get the untyped version. DirectCast throws if the
        ''' copy is not a T.
        ''' </summary>
        Public Overridable Shadows Function Clone() As T
            Return DirectCast(MyBase.Clone(), T)
        End Function

    End Class
End Namespace
