// Stand-in for Microsoft.WindowsAPICodePack.Dialogs (not served here): only the members that
// DorraLor.WinForms FktDialogs.GetFileOrFolder calls, written from that caller. A folder pick shows the
// WinForms FolderBrowserDialog, a file pick the WinForms OpenFileDialog.
using System;
using System.Windows.Forms;

namespace Microsoft.WindowsAPICodePack.Dialogs
{
    public enum CommonFileDialogResult
    {
        Ok = 1,
        Cancel = 2,
    }

    public class CommonOpenFileDialog : IDisposable
    {
        public string InitialDirectory { get; set; }
        public bool IsFolderPicker { get; set; }
        public bool Multiselect { get; set; }
        public string Title { get; set; }
        public string FileName { get; private set; }

        /// <summary>Each dialog is shown and disposed inside ShowDialog; nothing is held here.</summary>
        public void Dispose() { }

        public CommonFileDialogResult ShowDialog(IntPtr ownerWindowHandle)
        {
            IWin32Window owner = ownerWindowHandle == IntPtr.Zero ? null : Control.FromHandle(ownerWindowHandle);
            DialogResult result;
            if (IsFolderPicker)
            {
                using (var dlg = new FolderBrowserDialog())
                {
                    dlg.Description = Title;
                    dlg.SelectedPath = InitialDirectory;
                    result = owner == null ? dlg.ShowDialog() : dlg.ShowDialog(owner);
                    if (result == DialogResult.OK) FileName = dlg.SelectedPath;
                }
            }
            else
            {
                using (var dlg = new OpenFileDialog())
                {
                    dlg.Title = Title;
                    dlg.InitialDirectory = InitialDirectory;
                    dlg.Multiselect = Multiselect;
                    result = owner == null ? dlg.ShowDialog() : dlg.ShowDialog(owner);
                    if (result == DialogResult.OK) FileName = dlg.FileName;
                }
            }
            return result == DialogResult.OK ? CommonFileDialogResult.Ok : CommonFileDialogResult.Cancel;
        }
    }
}
