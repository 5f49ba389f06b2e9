Imports DevExpress.Utils.Svg
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DorraLor.DxFw
Imports DorraLor.Std

Namespace DxFw.Extensions
    Public Module ExtensionsRibbon



        ''' <summary>Returns a valid action with the Name given</summary>
        ''' <param name="Pipeline"></param>
        ''' <param name="ActionEnum">string-convertable enum-value</param>
        ''' <returns>The valid action</returns>
        ''' <exception cref="AmbiguousMatchException">Unexpected non unique action-name</exception>
        <System.Runtime.CompilerServices.Extension()>
        Public Function GetActionByName(Pipeline As RibbonControl, ActionEnum As [Enum]) As IrsAction
            ' The enum value is turned into a name with ToStringT and looked up through the string
            ' overload, so both overloads share the same matching rules.
            Return Pipeline.GetActionByName(ActionEnum.ToStringT)
        End Function

        ''' <summary>Returns a valid action with the Name given</summary>
        ''' <param name="Pipeline"></param>
        ''' <param name="Name">Name of the action</param>
        ''' <returns>The valid action</returns>
        ''' <exception cref="AmbiguousMatchException">Unexpected non unique action-name</exception>
        <System.Runtime.CompilerServices.Extension()>
        Public Function GetActionByName(Pipeline As RibbonControl, Name As String) As IrsAction
            ' The name is compared with = against BarItem.Name. ToArray materializes all matches
            ' so they can be counted.
            Dim ActionItems = Pipeline.Items.OfType(Of BarItem)().Where(Function(it) Name = it.Name).ToArray
            ' Duplicate names throw before any item is returned. A single match is required for a
            ' deterministic result.
            If ActionItems.Length > 1 Then Throw New System.Reflection.AmbiguousMatchException(Name)
            If ActionItems.Length = 0 Then Throw New System.Collections.Generic.KeyNotFoundException(Name)
            Return ActionItems(0)
        End Function
    End Module
End Namespace
