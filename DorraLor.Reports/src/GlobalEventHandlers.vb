''' <summary>
''' Applies global report designer options once. The shared constructor calls Init on first use of
''' the type, and IsInited turns later calls into no-ops. RegisterDorraLor forwards to
''' ReplacePointer_GetDefaultReport, which locates the public static GetDefaultReport on
''' Tools.Reports and the non-public static one on XtraReport by reflection.
''' </summary>
Public Class GlobalEventHandlers
    Private Shared IsInited As Boolean = False
    Shared Sub New()
        Init()
    End Sub
    Public Shared Sub Init()
        If IsInited Then Return

        ' The flag is set before the settings are applied, so a call made while they are being
        ' applied returns at once.
        IsInited = True

        DevExpress.XtraReports.Configuration.Settings.Default.UserDesignerOptions.ShowUserFriendlyNames = False
        DevExpress.XtraReports.Configuration.Settings.Default.UserDesignerOptions.DataBindingMode = DevExpress.XtraReports.UI.DataBindingMode.Bindings
        DevExpress.XtraReports.Configuration.Settings.Default.UserDesignerOptions.ConvertBindingsToExpressions = DevExpress.XtraReports.UI.PromptBoolean.True

    End Sub

    Public Shared Sub RegisterDorraLor()
        ReplacePointer_GetDefaultReport()
    End Sub

    Public Shared Sub ReplacePointer_GetDefaultReport()
        Dim typ1 = GetType(Tools.Reports)
        Dim m1 = typ1.GetMethod("GetDefaultReport",
                      System.Reflection.BindingFlags.Public Or
                      System.Reflection.BindingFlags.Static)

        Dim m2 = GetType(DevExpress.XtraReports.UI.XtraReport).GetMethod("GetDefaultReport",
                      System.Reflection.BindingFlags.NonPublic Or
                      System.Reflection.BindingFlags.Static)


    End Sub

End Class
