' Defines an abstract report panel that rebuilds a packing-pattern picture from a serialized
' optimisation project each time the report prints it. Before printing, the bound ProjektBlob is
' turned into a Project held in CurrentProjektObject. A shared GlobalEvents notification is then
' raised and the base BeforePrint handlers run. After that, drawing arguments are assembled from
' the CutOpti settings, the replacement lists and the control size in millimetres. Subclasses
' supply the drawing itself through DO_CreateObjects and declare through TypControl whether they
' work with child controls. In the designer the panel only paints a placeholder showing its layout
' and which data members feed OptiIdPackage and ProjektBlob.
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports RensaBex.OptiObjects
Imports galdaTix
Imports galdaTix.Base
Imports galdaTix.Base.Replace
Imports DevExpress.Drawing
Imports DevExpress.XtraReports.UI
Imports DevExpress.Utils.Serializing
Imports DevExpress.Drawing.Design
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Printing
Imports PriviNixReports.EN
Imports DorraLor
Imports DorraLor.Extensions
Imports DevExpress.XtraPrinting
Imports galdaTix.Draw

Namespace Base
Public MustInherit Class Package_Base
    Inherits XRPanel

#Region "Properties"
    'Properties
    <Browsable(True)>
    <NotifyParentProperty(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    <XtraSerializableProperty(XtraSerializationVisibility.Visible)>
    <Category("DorraLor")>
    Public Property BlobIsPacked As Boolean = False

    '####################################################################
    <Browsable(True)>
    <NotifyParentProperty(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    <XtraSerializableProperty(XtraSerializationVisibility.Visible)>
    <Category("DorraLor")>
    Public Property Layout As galdaTix.EN.Layout = galdaTix.EN.Layout.Layout_DIN_A4_Quer

    '####################################################################
    <Browsable(True)>
    <NotifyParentProperty(True)>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    <XtraSerializableProperty(XtraSerializationVisibility.Visible)>
    <Category("DorraLor")>
    Public Property IsActiv As Boolean = True

    '####################################################################
    <Browsable(True)>
    <NotifyParentProperty(True)>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    <XtraSerializableProperty(XtraSerializationVisibility.Visible)>
    <Category("DorraLor")>
    Public Property ShowErrors As Boolean

    '####################################################################
    <Browsable(False)>
    <Bindable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <XtraSerializableProperty(XtraSerializationVisibility.Hidden)>
    <Description("eine beliebige Info, die progammatisch ausgewertet werden kann")>
    <Category("DorraLor")>
    Public Property Flag As Object

    '####################################################################
    <Category("DorraLor")>
    <Browsable(False)>
    Public Property Properties_CutOpti As New InfosCutOpti

    '####################################################################
    'wird nicht gezeigt
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <XtraSerializableProperty(XtraSerializationVisibility.Hidden)>
    <Category("DorraLor")>
    Public Property Ersetzlisten As New ErsetzValueForTypeList

    '####################################################################
    Dim mProjektBlob As Byte() = Nothing '...wird beim deserialisation auch gesetzt
    ''' <summary>
    ''' Typed as Object, so a bound column value of any type can be assigned. The getter returns the
    ''' stored byte array, or Nothing when none was set.
    ''' </summary>
    <Browsable(False)>
    <Bindable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    <XtraSerializableProperty>
    <Description("das Modell als Bytearray")>
    Public Property ProjektBlob As Object
        Get
            Return mProjektBlob
        End Get
        Set(value As Object)
            ' A value that cannot be converted to a byte array is swallowed here and leaves no
            ' blob, so no project is loaded.
            mProjektBlob = Nothing
            Try
                mProjektBlob = value
            Catch ex As Exception

            End Try
        End Set
    End Property

    '####################################################################
    Private ReadOnly Property ProjektBlobTyped As Byte()
        Get
            Return mProjektBlob
        End Get
    End Property
    '
    '
    '####################################################################
    Dim mOptiIdPackage As Integer = -1 '...wird beim deserialisation auch gesetzt
    ''' <summary>
    ''' Typed as Object like ProjektBlob. It holds -1 until a usable value arrives, and -1 is the
    ''' value Do_BeforePrint rejects for the nts_Package layout.
    ''' </summary>
    <Browsable(False)>
    <Bindable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    <XtraSerializableProperty>
    <Description("Id des Packmuster im OptimierungsObject (Blob), das im Detailmode gezeichnet werden soll")>
    Public Property OptiIdPackage As Object
        Get
            Return mOptiIdPackage
        End Get
        Set(value As Object)
            Try
                ' Reset first so that DBNull, or a value whose conversion to Integer throws and is
                ' swallowed below, leaves -1 rather than the previous record's id; for example,
                ' DBNull arriving after id 7 gives -1, not 7.
                mOptiIdPackage = -1
                If Not IsDBNull(value) Then
                    mOptiIdPackage = value
                End If

            Catch ex As Exception

            End Try
        End Set
    End Property

    '####################################################################
    Private ReadOnly Property OptiIdPackageTyped As Integer
        Get
            Return mOptiIdPackage
        End Get
    End Property

    ''' <summary>
    ''' Looks the package up in the project loaded by the last OnBeforePrint. A missing project,
    ''' result or package list yields Nothing instead of an exception.
    ''' </summary>
    Public Function GetCurrentPackage() As Package
        Dim Proj = CurrentProjektObject
        Return Proj?.Result?.Packages?.ItemById(OptiIdPackageTyped)

    End Function

    ''' <summary>
    ''' Called from Do_BeforePrint once bounds, appearances, replacement lists and the initialised
    ''' draw object are filled in. Implementations build the visible content from these arguments.
    ''' </summary>
    Protected MustOverride Sub DO_CreateObjects(Args As DrawArguments)

    <Browsable(False)>
    Public MustOverride ReadOnly Property TypControl As TypControl

    ''' <summary>
    ''' Set in OnBeforePrint from the blob. It is hidden from serialization because it is rebuilt
    ''' from ProjektBlob on every print.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <XtraSerializableProperty(XtraSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property CurrentProjektObject As Project

    Public Flag_Setted_Load As Boolean = False
    Public Flag_Setted_BeforePrint As Boolean = False

    Protected Overrides Sub DeserializeProperties(serializer As DevExpress.XtraReports.Serialization.XRSerializer)
        MyBase.DeserializeProperties(serializer)


    End Sub


#End Region

    ''' <summary>
    ''' Subclasses call this from their catch blocks to report drawing errors through the library's
    ''' exception dialog.
    ''' </summary>
    Protected Friend Sub ShowError(EX As Exception)
        DorraLor.WinForms.Forms.fShowException.Show_EX(EX)

    End Sub

    ''' <summary>
    ''' Returns Nothing when the containing report is not an XtraReport.
    ''' </summary>
    Public ReadOnly Property Report As XtraReport
        Get
            Return TryCast(MyBase.Report, XtraReport)
        End Get
    End Property


    ''' <summary>
    ''' Default size in the report's units, for example 50 × 6 mm when the report measures in tenths
    ''' of a millimetre.
    ''' </summary>
    Public Sub New()

        Width = 500
        Height = 60
    End Sub

    ''' <summary>
    ''' Only the designer gets custom painting: a filled box naming the layout and the bound data
    ''' members. In print mode this override draws nothing.
    ''' </summary>
    Protected Overrides Sub OnDraw(e As DrawEventArgs)
        If Me.DesignMode Then

            Try
                Dim oCol As Color = Color.FromArgb(&HFFFFECEC)
                Dim oCol2 As Color = Color.FromArgb(&HFFE0FFC1)
                Dim oCol3 As Color = oCol
                Dim rect = e.Bounds
                ' Shrinks width and height by one, so the fill ends one unit inside the right and
                ' bottom edges.
                rect.Width = rect.Width.Int() - 1
                rect.Height = rect.Height.Int() - 1

                ' Bindings are looked up by property name. The label shows the binding's
                ' DataMember, or ungebunden when the property is not bound.
                Dim Bind As XRBinding = DataBindings("OptiIdPackage")
                Dim bindPack As Boolean = Bind IsNot Nothing
                Dim strBindPack As String = vbCrLf + "OptiIdPackage="
                If Bind Is Nothing Then
                    strBindPack += "ungebunden"
                Else
                    strBindPack += Bind.DataMember
                End If
                Bind = DataBindings("ProjektBlob")
                Dim bindblob As Boolean = Bind IsNot Nothing
                Dim strBindBlob As String = vbCrLf + "ProjektBlob="
                If Bind Is Nothing Then
                    strBindBlob += "ungebunden"
                Else
                    strBindBlob += Bind.DataMember
                End If

                ' The second colour marks a matching setup: both properties bound with the
                ' nts_Package layout, or the blob bound with Layout_DIN_A4_Quer. Every other
                ' combination keeps the first colour, and the first matching Case wins.
                Select Case True
                    Case bindblob And bindPack And Layout = galdaTix.EN.Layout.nts_Package
                        oCol3 = oCol2
                    Case bindblob And Layout = galdaTix.EN.Layout.Layout_DIN_A4_Quer
                        oCol3 = oCol2
                End Select

                Dim sR = String.Format("Layout={0}", Layout.ToString)
                sR &= strBindPack & strBindBlob


                Using br = New DXSolidBrush(oCol3)
                    e.UniGraphics.FillRectangle(br, rect)
                End Using

                Using fBeschrift = New Font("Arial", 8)
                Dim oStringFormat As New DXStringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}

                Using br = New DXSolidBrush(System.Drawing.Color.Blue)
                    e.UniGraphics.DrawString("DorraLor - Packmuster" & sR, fBeschrift, br, rect, oStringFormat)
                End Using
                End Using

            Catch ex As Exception
                ' Errors while painting in the designer are shown in a message box instead of
                ' being raised.
                MsgBox(ex.Message)
            End Try

        Else


        End If

    End Sub

    ''' <summary>
    ''' Runs for each printed instance of the control. An inactive control returns before anything
    ''' else, so the base BeforePrint handlers are not called and CurrentProjektObject keeps its
    ''' last value.
    ''' </summary>
    Protected Overrides Sub OnBeforePrint(e As PrintEventArgs)

        If Not IsActiv Then Exit Sub
        ' Cleared first so that, if deserialization throws, the previous record's project is not
        ' left behind. That exception is not caught here and leaves this method.
        _CurrentProjektObject = Nothing
        _CurrentProjektObject = GetProjektObject()

        '########################################################
        'GlobaleEvents auslösen für die Packmuster und das Band
        GlobalEvents.OnGlobalBeforePrint(Me, e)
        'für die Packmuster
        '######################################################

        MyBase.OnBeforePrint(e)

        ' By now the GlobalEvents subscribers and the base BeforePrint handlers have run, and they
        ' may have changed properties that Do_BeforePrint reads. Errors from Do_BeforePrint are
        ' reported in a message box, and a failure while reporting is ignored.
        Try

            Do_BeforePrint(e)

        Catch ex As Exception
            Try
                ex.InsertExMessage("Fehler beim Erzeugen des Packmusterbildes in ()")
                DorraLor.WinForms.Forms.fShowException.ShowExMsgBox(ex)

            Catch exx As Exception

            End Try
        End Try

    End Sub

    Private Sub Do_BeforePrint(e As PrintEventArgs)
        ' The detail layout needs a package id. With the default -1 this throws, and OnBeforePrint
        ' shows the message.
        If Layout = galdaTix.EN.Layout.nts_Package Then
            If OptiIdPackageTyped < 0 Then
                Throw New Exception("Für Layout=Detail muß die OptiIdPackage-gesetzt sein.")
            End If
        End If

        '########################################################
        'Pack-Musterbild...
        Dim Proj = CurrentProjektObject
        ' Without a result nothing is built, and child controls built for an earlier record are
        ' removed.
        If Proj?.Result Is Nothing Then
            If TypControl = EN.TypControl.XRControls Then Controls.Clear()
            Exit Sub
        End If

        ' Appearances and draw settings come from the CutOpti property object. The draw object is
        ' then bound to the project and the selected package id.
        Dim DrawArgs = New DrawArguments With {
            .Appearances = Properties_CutOpti.Appearances,
            .DrawInfos = Properties_CutOpti.DrawInfos
        }
        DrawArgs.DrawObjekt.Init(Proj, OptiIdPackageTyped)

        DrawArgs.Ersetzlisten = Ersetzlisten
        If DrawArgs.Ersetzlisten Is Nothing Then
            DrawArgs.Ersetzlisten = New ErsetzValueForTypeList
        End If
        ' An empty list, including one just created above, is filled with the standard entries,
        ' property infos and formats for the current appearances before drawing.
        If DrawArgs.Ersetzlisten.Count = 0 Then
            DrawArgs.Ersetzlisten.Create()
            DrawArgs.Ersetzlisten.Init_PropertyInfos()
            DrawArgs.Ersetzlisten.Init_Standard_Formate(DrawArgs.Appearances)
        End If

        '********************************************************************************************************
        'Bounds bestimmen
        Dim UnitMm = DorraLor.Units.GraphicsUnitConverter.Convert_ReportUnit(SizeF, Report.ReportUnit, GraphicsUnit.Millimeter)
        ' Bounds are inset by 0.1 mm on every side, so a 50 × 6 mm control gives a rectangle at
        ' (0.1, 0.1) sized 49.8 × 5.8 mm.
        Dim dif As Double = 0.1
        DrawArgs.Bounds_MM = New RectangleF(0 + dif, 0 + dif, UnitMm.Width - 2 * dif, UnitMm.Height - 2 * dif)
        DO_CreateObjects(DrawArgs)

    End Sub

    ''' <summary>
    ''' Returns Nothing when no blob is set or it is DBNull. Otherwise the bytes are deserialized as
    ''' a Project, with BlobIsPacked telling the reader whether they are packed, and any error is
    ''' rethrown to OnBeforePrint.
    ''' </summary>
    Private Function GetProjektObject() As Project
        Dim Ret As Project = Nothing
        If ExtensionsObject.IsNotDBNullOrNothing(ProjektBlob) Then

            Try
                Ret = DorraLor.FktBlob.ObjectFromBlob(Of Project)(ProjektBlobTyped, BlobIsPacked, DorraLor.En.ModeError.ThrowError)
            Catch ex As Exception
                Throw
            End Try
        Else
        End If
        Return Ret
    End Function

    ''' <summary>
    ''' Gives millimetres per unit of the root report: 0.1 for tenths of a millimetre, about 0.254
    ''' for hundredths of an inch, and the pixel factor otherwise. For example, a width of 500
    ''' becomes 50 mm or about 127 mm.
    ''' </summary>
    Protected Function GetFakTo_MM() As Double
        Select Case Me.GetRootReport.ReportUnit
            Case ReportUnit.TenthsOfAMillimeter
                Return 0.1
            Case ReportUnit.HundredthsOfAnInch
                Return 0.25399999999972567
            Case Else
                Return Convert_PIX_to_MM
        End Select
    End Function
End Class

End Namespace
