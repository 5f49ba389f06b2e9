' Decrypts a stored path and reports whether that file exists; a failed existence check returns
' False.
Imports System.IO

Public Class FktPcInfo
	Public Shared Function IsDevPc() As Boolean
		Dim s As New Crypt.StringCrypterSimple3Des
		Dim xfile = s.DeCrypt("HnNYh2nhzO3Ftmz5FzMhsg==")
		Try
			Return File.Exists(xfile)
		Catch
			Return False
		End Try
	End Function
End Class
