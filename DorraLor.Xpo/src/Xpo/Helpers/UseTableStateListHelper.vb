' Builds one helper per XPO object type, keyed by the type's short Name. Each helper makes sure a
' TableState row exists for its type's table. After that, it passes every saved object of exactly
' that type to TableState.StateAdd. Two types with the same Name in different namespaces make Add
' throw ArgumentException.
Imports DevExpress.Xpo
Imports DorraLor.Xpo.Daten

Namespace Xpo.Helpers

    Public Class UseTableStateListHelper
        Inherits SortedDictionary(Of String, UseTableStateHelper)

        ''' <param name="TypeXpObjectLst"></param>
        ''' <remarks>wird in StartViewModel aufgerufen nach den xpVars, nach den xpvars muss aufgerufen werden, da in ihrem Konstruktor die versions abgeholt werden.</remarks>
        Public Sub New(TypeXpObjectLst As IEnumerable(Of Type))

            For Each TypeXpObject In TypeXpObjectLst
                ' TableState itself is skipped, so its own saves are not tracked through this
                ' list.
                If TypeXpObject Is GetType(TableState) Then Continue For

                Dim TableStateHelper As New UseTableStateHelper(TypeXpObject)
                Add(TableStateHelper.Key, TableStateHelper)
            Next

        End Sub

    End Class

    ''' <summary>
    ''' Halt Ordnung in die geladenen Tabellen und ihren Status
    ''' </summary>
    Public Class UseTableStateHelper

        Private TypeXpObject As Type
        Public ReadOnly Key As String
        Public ReadOnly Tablename As String

        Public Property IsActive As Boolean = False

        Sub New(TypeXpObject As Type)
            Key = TypeXpObject.Name
            Me.TypeXpObject = TypeXpObject
            Dim Session = GetSession()

            'get TableName and ensure that Stateobject exists
            Dim xpo As XPBaseObject = DirectCast(Activator.CreateInstance(Me.TypeXpObject, Session), XPBaseObject)
            ' The table name is read from the ClassInfo of an instance created with the session
            ' for this type.
            Tablename = xpo.ClassInfo.TableName
            Dim ts = TableState.GetOrCreateRowForTable(Session, Tablename)

            ' The handler stays attached to the global event; setting IsActive to False mutes it
            ' without detaching it.
            AddHandler GlobalEvents.SavedXpObject, AddressOf SavedXpObjectHandler

            IsActive = True
        End Sub

        Private Sub SavedXpObjectHandler(sender As Object, e As RsXPObject.SavedEventArgs)
            If IsActive <> True Then Exit Sub

            ' The types must match exactly: an instance of a subclass is ignored, because the
            ' runtime type is compared by reference.
            If sender.GetType IsNot TypeXpObject Then Exit Sub

            ' The cast expects the tracked type to derive from RsXPObjectId; any other type throws
            ' InvalidCastException here.
            Dim xpoi = DirectCast(sender, RsXPObjectId)
            TableState.StateAdd(xpoi)
        End Sub

        Private Function GetSession() As DevExpress.Xpo.Session
            Dim args = GlobalEvents.OnNeedSessionForType(Me, TypeXpObject)
            FktConnections.CheckAndThrowSessionNotFoundInOnNeedSessionForType(args.Session, "UseTableStateHelper")
            ' The session is announced globally, with no sender, before the constructor uses it.
            GlobalEvents.OnSessionCreated(Nothing, args.Session)

            Return args.Session
        End Function

        ''' <summary>
        ''' Example: while active, the table Orders prints as "Orders*"; when inactive, it prints as
        ''' "Orders".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim res = Tablename
            If IsActive Then
                res &= "*"
            End If
            Return res
        End Function

    End Class

End Namespace
