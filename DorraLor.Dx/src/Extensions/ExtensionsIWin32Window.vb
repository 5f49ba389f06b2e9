Imports DevExpress.Utils

Imports DorraLor.mFktDirekt

Imports System.Runtime.CompilerServices
Imports System.Reflection
Imports System.Windows.Forms

Namespace Extensions

Public Module ExtensionsIWin32Window
    ''' <summary>
    ''' Message mit DialogResult
    ''' </summary>
    ''' <param name="Text"></param>
    ''' <param name="MessageBoxIcon"></param>
    ''' <param name="Caption">Wenn Nothing, dann Form.Text</param>
    ''' <param name="MessageBoxButtons">OK, oder JaNein möglich</param>
    ''' <returns></returns>
    <Extension()> _
    Function MsgDX(Owner As IWin32Window, ByVal Text As String, Optional ByVal MessageBoxIcon As MessageBoxIcon = MessageBoxIcon.Information, Optional ByVal Caption As String = Nothing, Optional ByVal MessageBoxButtons As MessageBoxButtons = MessageBoxButtons.OK, Optional defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
        ' Defaults are an information icon, an OK button and the first button as default. Caption
        ' Nothing is passed on as Nothing.
        Return mFktDirekt.MsgDX(Owner, Text, MessageBoxIcon, Caption, MessageBoxButtons, defaultButton)
    End Function
End Module
End Namespace
