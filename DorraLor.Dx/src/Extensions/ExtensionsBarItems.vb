' Declares a module in the Extensions namespace that holds no members.
Namespace Extensions
Public Module ExtensionsBarItems

End Module
End Namespace
