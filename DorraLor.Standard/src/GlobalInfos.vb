Imports System.Globalization

''' <summary>
''' Information collected while the process runs and shared by all its parts.
''' </summary>
Public Class GlobalInfos

    ''' <summary>
    ''' Column metadata per type, filled on first request of a type.
    ''' </summary>
    Public Shared ReadOnly Property TypeColumnInfos As New Helpers.TypeColumnInfosDic

    Public Shared ReadOnly Property CultureInfo_en_Us As CultureInfo = CultureInfo.GetCultureInfo("en-US")

End Class
