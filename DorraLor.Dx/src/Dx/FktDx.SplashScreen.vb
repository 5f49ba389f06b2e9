Imports DevExpress.XtraSplashScreen
Imports DorraLor.Dx.Forms
Namespace Dx
Partial Public Class FktDx
    Public Shared Sub SplashScreenShow(F As Form)
        SplashScreenManager.ShowForm(F, GetType(WaitFormWithoutCancel), False, True, False)
    End Sub
    Public Shared Sub SplashScreenClose()
        ' Any exception is swallowed, so callers may close unconditionally, e.g. in a Finally
        ' block.
        Try
            SplashScreenManager.CloseForm()
        Catch ex As Exception
            'Hier ist das Problem, dass ein vorhergehendes CloseForm schon geschlossen hat 
        End Try


    End Sub

End Class
End Namespace
