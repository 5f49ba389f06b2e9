Imports System.IO
Imports System.Text.Encodings.Web
Imports System.Text.Json
Imports System.Text.Json.Serialization

Public Class FktJson
	''' <summary>
	''' Vordefinierte <see cref="JsonSerializerOptions"></see>
	''' </summary>
	''' <returns>Die Optionen</returns>
	Public Shared Function GetDefaultOptions() As System.Text.Json.JsonSerializerOptions
		'Source: https://docs.microsoft.com/de-de/previous-versions/dotnet/dotnet-standard/mt639660(v=msdn.10)
		Dim Options As New JsonSerializerOptions With {
			.WriteIndented = True,
			.IgnoreReadOnlyFields = True,
			.IgnoreReadOnlyProperties = True,
			.DefaultIgnoreCondition = JsonIgnoreCondition.WhenWritingDefault,
			.PropertyNamingPolicy = Nothing
		}
		Return Options
	End Function

	''' <summary>
	''' Zwei Fälle beachten
	''' </summary>
	''' <param name="serOb">Object</param>
	''' <param name="Options">Opiotnen, wenn nothing dann werden Default-Options<see cref="FktJson.GetDefaultOptions()"></see> verwendet</param>
	Public Shared Function ObjectToJsonString(ByVal serOb As Object, Optional Options As JsonSerializerOptions = Nothing) As String
		If serOb Is Nothing Then Return ""
		If Options Is Nothing Then Options = GetDefaultOptions()
		Dim jsonString = System.Text.Json.JsonSerializer.Serialize(serOb, serOb.GetType(), Options)
		Return jsonString
	End Function

	''' <remarks>
	''' Not serializable classes
	''' https://docs.microsoft.com/en-us/previous-versions/dotnet/netframework-4.0/ms229752(v%3dvs.100)
	''' Das neu System JSON kann keine Arrays und überhaupt diese Methode vermeiden, Unterschied
	''' zum alten System ist das hier keine [] gesetzt werden, deshalb kommt das Alte auch mit
	''' dem Laden alte Formate klar.
	''' Im Text von diser Seite ist auch die Doku zu Internas FromJson.. und ToJson....
	''' https://docs.microsoft.com/en-us/aspnet/core/web-api/jsonpatch
	'''	JSON Patch format <Body: [{"value":"Doe","path":"/lastname","op":"replace"}]>
	'''	Falsch PatchDocument<Customer>  (.Replace("/lastname", "Doe"))
	'''	So ist es richtig: Body: [{"value":"Doe","path":"/lastname","op":"replace"}]
	'''	 Das Serialisieren <object> <-> <json-string>  geht mit:
	'''	- Microsoft.Native.json-Serialisieren (Neu) <SystemText> Nuget:System.Text.Json.
	'''	- alt mit der Referrenz : Newtonsoft
	''' </remarks>
	Public Shared Function ObjectFromJsonString(Of T As {New})(JsonString As String, ModeError As En.ModeError) As T
		Return CType(ObjectFromJsonString(JsonString, GetType(T), ModeError), T)
	End Function
	Public Shared Function ObjectFromJsonString(JsonString As String, objType As Type, ModeError As En.ModeError) As Object
		Try
			Return JsonSerializer.Deserialize(JsonString, objType, DirectCast(Nothing, JsonSerializerOptions))
		Catch ex As Exception
			Select Case ModeError
				Case En.ModeError.NewInstanz
					Return Activator.CreateInstance(objType)
				Case En.ModeError.[Nothing]
					Return Nothing
				Case Else
					Throw
			End Select
		End Try
	End Function

	Public Shared Sub ObjectSaveToJsonFile(Filename As String, ByVal serOb As Object, Optional Encoding As System.Text.Encoding = Nothing, Optional ByVal Options As JsonSerializerOptions = Nothing)
		Dim jString = ObjectToJsonString(serOb, Options)
		If Encoding Is Nothing Then Encoding = GlobalSettings.EncodingStandard
		File.WriteAllText(Filename, jString, Encoding)
	End Sub
	Public Shared Function ObjectLoadFromJsonFile(Of T As {New})(Filename As String, ModeError As En.ModeError, Optional Encoding As System.Text.Encoding = Nothing) As T
		Return CType(ObjectLoadFromJsonFile(Filename, GetType(T), ModeError, Encoding), T)
	End Function
	Public Shared Function ObjectLoadFromJsonFile(Filename As String, objType As Type, ModeError As En.ModeError, Optional Encoding As System.Text.Encoding = Nothing) As Object
		If Encoding Is Nothing Then Encoding = GlobalSettings.EncodingStandard
		Dim Jstring = ""
		Dim FilenameExists As Boolean = File.Exists(Filename)
		If FilenameExists Then Jstring = FktFiles.ReadTextFromFile(Filename, Encoding)
		Dim obj = ObjectFromJsonString(Jstring, objType, ModeError)
		Return obj
	End Function
End Class
