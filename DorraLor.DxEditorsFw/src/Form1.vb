' Declares an empty form class with no members of its own.
Imports DevExpress.XtraEditors
Imports System.Windows.Forms
Imports GUI.RichTextEditor

Public Class Form1
End Class
