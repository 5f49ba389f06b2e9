'''<summary>
'''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Public Class Bitmaps
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DorraLor.Images.Bitmaps", GetType(Bitmaps).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
    '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Access_2007_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Access_2007_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property alignhorizontalcenter_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("alignhorizontalcenter_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property alignverticalcenter_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("alignverticalcenter_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property arrow_down_blue_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("arrow_down_blue_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property arrow_down_green_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("arrow_down_green_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property arrow_left_green_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("arrow_left_green_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Arrow_Left_Right_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Arrow_Left_Right_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property arrow_right_green_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("arrow_right_green_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property arrow_up_blue_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("arrow_up_blue_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property arrow_up_green_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("arrow_up_green_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property bestfit_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("bestfit_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Calculator_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Calculator_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property CalculatorIco() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("CalculatorIco", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property cancel_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("cancel_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property check_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("check_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property clipboard_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("clipboard_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Clone_14() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Clone_14", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property CloudFiles_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CloudFiles_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property Collaps_9() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("Collaps_9", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property column_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("column_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property copy_16a() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("copy_16a", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Copy2_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Copy2_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Copy2WithDetails_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Copy2WithDetails_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property CustomFormButton_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CustomFormButton_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Data_connection_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Data_connection_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Data_disk_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Data_disk_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Data_Edit_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Data_Edit_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Data_error_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Data_error_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property data_into_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_into_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property data_into_161() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_into_161", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property data_into_32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("data_into_32", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Data_next_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Data_next_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Data_ok_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Data_ok_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property DataBase_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DataBase_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Default_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Default_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property delete_14() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("delete_14", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property deletesheet_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("deletesheet_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property deletetable_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("deletetable_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property document_edit_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("document_edit_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Editdatasource_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Editdatasource_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property Expand_9() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("Expand_9", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property ExportCSV_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ExportCSV_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property ExportExcel_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ExportExcel_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property ExportHTML_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ExportHTML_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property ExportRTF_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ExportRTF_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property ExportText_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ExportText_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property ExportWord_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ExportWord_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property ExportXML_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ExportXML_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Files_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Files_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Folder_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Folder_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Grid_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Grid_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Grid_161() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Grid_161", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property group_blue_16_Ico() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("group_blue_16_Ico", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property group_green_16_Ico() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("group_green_16_Ico", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property group_red_16_Ico() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("group_red_16_Ico", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property group_yellow_16_Ico() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("group_yellow_16_Ico", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property GroupBy_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("GroupBy_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property help16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("help16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property help24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("help24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property help3() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("help3", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property help32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("help32", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property help4() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("help4", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property IcoCopy2_16() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("IcoCopy2_16", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property IcoCopy2WithDetails_16() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("IcoCopy2WithDetails_16", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property IcoDeletesheet_16() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("IcoDeletesheet_16", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property IcoDeletetable_16() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("IcoDeletetable_16", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property IcoMonitor_Multi() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("IcoMonitor_Multi", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property IcoRemovesheetrows_16() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("IcoRemovesheetrows_16", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property import_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("import_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property import_24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("import_24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property import_32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("import_32", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property Import16_Ico() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("Import16_Ico", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Info_12() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Info_12", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property info_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("info_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property InvoiceIco() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("InvoiceIco", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Layout_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Layout_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property layout_center_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("layout_center_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property MailMerge_32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("MailMerge_32", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Monitor_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Monitor_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property morelayoutoptions_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("morelayoutoptions_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Mouse_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Mouse_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Nav_left_blue_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Nav_left_blue_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property nav_right_blue_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("nav_right_blue_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property New_14() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("New_14", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property New_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("New_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property open_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("open_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Open_16a() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Open_16a", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property printer_Auswahl_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("printer_Auswahl_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property printer_view_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("printer_view_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property PRINTER4_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("PRINTER4_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property properties_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("properties_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property redo_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("redo_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property refresh_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("refresh_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property removesheetrows_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("removesheetrows_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Report_Edit_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Report_Edit_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Report_Edit_32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Report_Edit_32", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Report_View_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Report_View_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Report_View_32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Report_View_32", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Report16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Report16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Report24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Report24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Report32() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Report32", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Row16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Row16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property RowFilter_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("RowFilter_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon ähnlich (Symbol).
    '''</summary>
    Public Shared ReadOnly Property RunIco() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("RunIco", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Save_14() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Save_14", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Save_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Save_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property SaveAll_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("SaveAll_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Scale_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Scale_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Search_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Search_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property searchLupe_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("searchLupe_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Size_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Size_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property spellcheck_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("spellcheck_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Splitter_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Splitter_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Table_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Table_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property TableRow16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("TableRow16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property tools_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("tools_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Treelist_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Treelist_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property Undo_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Undo_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property user_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("user_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property View_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("View_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
    '''</summary>
    Public Shared ReadOnly Property xml_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("xml_16", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
End Class
