' Base for one packing run. Start stores the factory and subproject, computes the scaling factor
' Fak and hands over to the subclass's StartIntern. Subclasses put a calculator into Calculator
' and wire its finish event to Calculator_OnFinish, which builds the result through
' Erzeuge_Result. Progress ticks raise Iteration, and Cancel only sets a flag that subclasses
' check on progress.
Imports IOptiObjects
Imports IOptiObjectsExtensions

Namespace Optimieren
Friend MustInherit Class PackBase
    Protected Calculator As Object
    Property Iteration As Integer
    Protected Property Factory As IFactory
    Protected SubProject As ISubProject
    Protected Blancs_Einzeln As List(Of ISourceBlanc)
    Protected Cuts_Einzeln As List(Of ISourceCut)

    Protected mIsCanceled As Boolean
    ReadOnly Property IsCanceled As Boolean
        Get
            Return mIsCanceled
        End Get
    End Property

    'das ist der Faktor (Zehntel oder ganzzahlig, je nachdem ob mit ganzzahligen Werten gerechnet werden soll)
    Protected Fak As Double = 1
    Protected Friend ReadOnly Property Source As ISubSource
        Get
            Return SubProject.Source
        End Get
    End Property

    Public Sub Cancel()
        mIsCanceled = True
    End Sub

    Public Sub Start(ByVal Factory As IFactory, ByVal SubProject As ISubProject)
        Me.Factory = Factory
        Me.SubProject = SubProject
        ' Fak must be known before StartIntern, because subclasses multiply every size by it
        ' before passing it to the Integer-only calculator.
        Fak = FktSource.GetFaktorToInteger(Source)
        StartIntern()
    End Sub

    Public MustOverride Sub StartIntern()
    Protected MustOverride Sub Erzeuge_Result()

    ''' <summary>
    ''' Swaps x and y of both corners, then passes each coordinate pair to FktAllg.Order. For a
    ''' one-dimensional source, both x values are forced to 0.
    ''' </summary>
    Friend Sub Transponieren(SB_Hoe As Integer, ByRef tx As Integer, ByRef ty As Integer, ByRef bx As Integer, ByRef by As Integer)
        FktAllg.Tauschen(tx, ty)
        FktAllg.Tauschen(bx, by)
        FktAllg.Order(tx, bx)
        FktAllg.Order(by, ty)
        'wenn 1 Dimensional, dann tx = bx = 0
        If Source.Dimension = DimensionEnum.Dim1 Then
            tx = 0
            bx = 0
        End If

    End Sub

    Protected Overridable Sub Calculator_OnFinish()
        Erzeuge_Result()
    End Sub
    Protected Overridable Sub Calculator_OnProgress()
        Iteration += 1
    End Sub
End Class
End Namespace
