' Adds a boolean _NeedData flag, default False, to DevExpress bar buttons.
Namespace Helpers

    Class trsBarButtonItem
        Inherits DevExpress.XtraBars.BarButtonItem

        <System.ComponentModel.DefaultValue(False)>
        Public Overloads Property _NeedData As Boolean = False

    End Class

End Namespace
