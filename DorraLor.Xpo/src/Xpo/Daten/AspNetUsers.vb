' Maps a user table to an XPO persistent class, with a string key, user and normalised names,
' e-mail, password hash, stamps, and phone and lockout data. Each property setter goes through
' SetPropertyValue, so the session tracks changes, while the Id getter creates its own key.
' FindInDbById looks a user up by that key in a given session.
Imports DevExpress.Xpo
Imports DevExpress.Data.Filtering
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports DorraLor.Extensions

Namespace Xpo.Daten
	''' <summary>
	''' DeferredDeletion(False) makes Delete remove the row instead of marking it as deleted.
	''' </summary>
	<Description("AspNetUsers")>
	<DeferredDeletion(False)>
	Public Class AspNetUsers
		Inherits RsXPObject

		Sub New()
			MyBase.New()
		End Sub
		Public Sub New(ByVal session As Session)
			MyBase.New(session)
		End Sub

		''' <summary>
		''' Runs only the base logic; a new object gets its Id lazily in the getter, not here.
		''' </summary>
		Public Overrides Sub AfterConstruction()
			MyBase.AfterConstruction()
		End Sub


		''' <summary>
		''' Key(False) means XPO does not generate the key, and the getter supplies it instead.
		''' </summary>
		<DevExpress.Xpo.Key(False)>
		<Size(450)>
		<Display()>
		Public Property Id As String
			Get
                ' VB treats Nothing as equal to an empty string, so the first read on a new object
                ' stores a GUID string. In the default format that string is 36 characters, well
                ' within the 450 limit. It is written to the field directly, bypassing
                ' SetPropertyValue, so no change notification is raised for it.
                If fId = "" Then fId = Guid.NewGuid().ToString()
                Return fId
			End Get
			Set(Value As String)
				' SetPropertyValue assigns the field and raises the change notification the
				' session uses to track modified objects.
				SetPropertyValue(NameOf(Id), fId, Value)
			End Set
		End Property
        Dim fId As String


        <Size(256)>
        <Display()>
        Public Property UserName As String 'nvarchar(256)
            Get
                Return fUserName
            End Get
            Set(Value As String)
                SetPropertyValue(NameOf(UserName), fUserName, Value)
            End Set
        End Property
        Dim fUserName As String 'nvarchar(256)


        ''' <summary>
        ''' This is a unique index, so two users may not share a NormalizedUserName in the database.
        ''' </summary>
        <Indexed(Name:="UserNameIndex", Unique:=True)>
        <Size(256)>
        <Display()>
        Public Property NormalizedUserName As String 'nvarchar(256)
            Get
                Return fNormalizedUserName
            End Get
            Set(Value As String)
                SetPropertyValue(NameOf(NormalizedUserName), fNormalizedUserName, Value)
            End Set
        End Property
        Dim fNormalizedUserName As String 'nvarchar(256)


        <Size(256)>
        <Display()>
        Public Property Email As String 'nvarchar(256)
            Get
                Return fEmail
            End Get
            Set(Value As String)
                SetPropertyValue(NameOf(Email), fEmail, Value)
            End Set
        End Property
        Dim fEmail As String 'nvarchar(256)


        ''' <summary>
        ''' This index is not unique, so several users may share a NormalizedEmail.
        ''' </summary>
        <Indexed(Name:="EmailIndex")>
        <Size(256)>
        <Display()>
        Public Property NormalizedEmail As String 'nvarchar(256)
            Get
                Return fNormalizedEmail
            End Get
            Set(Value As String)
                SetPropertyValue(NameOf(NormalizedEmail), fNormalizedEmail, Value)
            End Set
        End Property
        Dim fNormalizedEmail As String 'nvarchar(256)


        ''' <summary>
        ''' Boolean fields start as False on a new object, and AccessFailedCount starts at 0.
        ''' </summary>
        <Display()>
        Public Property EmailConfirmed As Boolean 'bit
            Get
                Return fEmailConfirmed
            End Get
            Set(Value As Boolean)
                SetPropertyValue(NameOf(EmailConfirmed), fEmailConfirmed, Value)
            End Set
        End Property
        Dim fEmailConfirmed As Boolean 'bit


        ''' <summary>
        ''' SizeAttribute.Unlimited (-1) means unlimited length, matching nvarchar(max).
        ''' </summary>
        <Size(SizeAttribute.Unlimited)>
        <Display()>
        Public Property PasswordHash As String 'nvarchar(Max)
            Get
                Return fPasswordHash
            End Get
            Set(Value As String)
                SetPropertyValue(NameOf(PasswordHash), fPasswordHash, Value)
            End Set
        End Property
        Dim fPasswordHash As String 'nvarchar(Max)


        <Size(SizeAttribute.Unlimited)>
        <Display()>
        Public Property SecurityStamp As String 'nvarchar(Max)
            Get
                Return fSecurityStamp
            End Get
            Set(Value As String)
                SetPropertyValue(NameOf(SecurityStamp), fSecurityStamp, Value)
            End Set
        End Property
        Dim fSecurityStamp As String 'nvarchar(Max)


        <Size(SizeAttribute.Unlimited)>
        <Display()>
        Public Property ConcurrencyStamp As String 'nvarchar(Max)
            Get
                Return fConcurrencyStamp
            End Get
            Set(Value As String)
                SetPropertyValue(NameOf(ConcurrencyStamp), fConcurrencyStamp, Value)
            End Set
        End Property
        Dim fConcurrencyStamp As String 'nvarchar(Max)


        ''' <summary>
        ''' The size is unlimited, unlike the 256-character name and e-mail columns.
        ''' </summary>
        <Size(SizeAttribute.Unlimited)>
        <Display()>
        Public Property PhoneNumber As String 'nvarchar(Max)
            Get
                Return fPhoneNumber
            End Get
            Set(Value As String)
                SetPropertyValue(NameOf(PhoneNumber), fPhoneNumber, Value)
            End Set
        End Property
        Dim fPhoneNumber As String 'nvarchar(Max)


        <Display()>
        Public Property PhoneNumberConfirmed As Boolean 'bit
            Get
                Return fPhoneNumberConfirmed
            End Get
            Set(Value As Boolean)
                SetPropertyValue(NameOf(PhoneNumberConfirmed), fPhoneNumberConfirmed, Value)
            End Set
        End Property
        Dim fPhoneNumberConfirmed As Boolean 'bit


        <Display()>
        Public Property TwoFactorEnabled As Boolean 'bit
            Get
                Return fTwoFactorEnabled
            End Get
            Set(Value As Boolean)
                SetPropertyValue(NameOf(TwoFactorEnabled), fTwoFactorEnabled, Value)
            End Set
        End Property
        Dim fTwoFactorEnabled As Boolean 'bit


        <Display()>
        Public Property LockoutEnabled As Boolean 'bit
            Get
                Return fLockoutEnabled
            End Get
            Set(Value As Boolean)
                SetPropertyValue(NameOf(LockoutEnabled), fLockoutEnabled, Value)
            End Set
        End Property
        Dim fLockoutEnabled As Boolean 'bit


        <Display()>
        Public Property AccessFailedCount As Integer 'int
            Get
                Return fAccessFailedCount
            End Get
            Set(Value As Integer)
                SetPropertyValue(NameOf(AccessFailedCount), fAccessFailedCount, Value)
            End Set
        End Property
        Dim fAccessFailedCount As Integer 'int


        ''' <summary>
        ''' NameOf(Id) here names the parameter and gives the text Id, which matches the key
        ''' property, so the criteria compares the Id column with the argument.
        ''' </summary>
        Public Shared Function FindInDbById(Session As Session, Id As String) As AspNetUsers
            Return Session.GetObjectByCriteria(Of AspNetUsers)(NameOf(Id), Id, BinaryOperatorType.Equal)
        End Function


    End Class
End Namespace
