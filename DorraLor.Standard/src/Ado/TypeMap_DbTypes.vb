Imports System.Data

Namespace Ado

	''' <summary>
	''' Mapping der .Net Typen auf DbTypes
	''' </summary>
	Public Class TypeMap_DbTypes
		Inherits Dictionary(Of Type, DbType)

		''' <summary>
		''' Built once when the class is first used; the dictionary stays writable, so entries added
		''' here affect every caller.
		''' </summary>
		Public Shared ReadOnly Instanz As New TypeMap_DbTypes

		Public Overrides Function Equals(ByVal obj As Object) As Boolean
			Return MyBase.Equals(obj)
		End Function

		Public Sub New()
			Me.Add(GetType(Byte), DbType.Byte)
			Me.Add(GetType(Int16), DbType.Int16)
			Me.Add(GetType(Integer), DbType.Int32)
			Me.Add(GetType(Int64), DbType.Int64)
			Me.Add(GetType(Single), DbType.Single)
			Me.Add(GetType(Double), DbType.Double)
			Me.Add(GetType(Decimal), DbType.Decimal)
			Me.Add(GetType(Boolean), DbType.Boolean)
			Me.Add(GetType(String), DbType.String)
			Me.Add(GetType(Char), DbType.StringFixedLength)
			Me.Add(GetType(Guid), DbType.Guid)
			Me.Add(GetType(DateTime), DbType.DateTime)
			Me.Add(GetType(DateTimeOffset), DbType.DateTimeOffset)
			Me.Add(GetType(Byte()), DbType.Binary)
		End Sub
	End Class

	Public Class cTypeMap_SystemTypes
		Inherits Dictionary(Of DbType, Type)

		Public Overrides Function Equals(ByVal obj As Object) As Boolean
			Return MyBase.Equals(obj)
		End Function

		Public Sub New()
			Add(DbType.AnsiString, GetType(String))
			Add(DbType.Binary, GetType(Byte()))
			Add(DbType.Byte, GetType(Byte))
			Add(DbType.Boolean, GetType(Boolean))
			Add(DbType.Currency, GetType(Double))
			Add(DbType.Date, GetType(Date))
			Add(DbType.DateTime, GetType(Date))
			Add(DbType.Decimal, GetType(Double))
			Add(DbType.Double, GetType(Double))
			Add(DbType.Guid, GetType(Guid))
			Add(DbType.Int16, GetType(Int16))
			Add(DbType.Int32, GetType(Int32))
			Add(DbType.Int64, GetType(Int64))
			' DbType.Object maps to a byte array, not to Object.
			Add(DbType.Object, GetType(Byte()))
			Add(DbType.SByte, GetType(SByte))
			Add(DbType.Single, GetType(Single))
			Add(DbType.String, GetType(String))
			Add(DbType.Time, GetType(Date))
			Add(DbType.UInt16, GetType(UInt16))
			Add(DbType.UInt32, GetType(UInt32))
			Add(DbType.UInt64, GetType(UInt64))
			Add(DbType.VarNumeric, GetType(Double))
			Add(DbType.AnsiStringFixedLength, GetType(String))
			Add(DbType.StringFixedLength, GetType(String))
			Add(DbType.Xml, GetType(String))
			Add(DbType.DateTime2, GetType(Date))
			Add(DbType.DateTimeOffset, GetType(DateTimeOffset))
		End Sub
	End Class
End Namespace
