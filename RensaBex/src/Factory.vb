' Maps a requested interface type to a new instance of the matching concrete class, so callers ask
' for objects by their IOptiObjects interface without naming RensaBex classes. The generic
' parameter is matched against a fixed table, and the new object is cast back to that type.
Imports System.Collections.Generic
Imports IOptiObjects
Imports RensaBex.OptiObjects

Public Class Factory
    Implements IFactory

    ''' <summary>
    ''' T must be the interface type itself: a concrete class such as Package, or any interface
    ''' without a case, reaches Case Else and throws. The method is Overridable, so a derived
    ''' factory can extend the table.
    ''' </summary>
    Public Overridable Function CreateOptiObject(Of T)() As T Implements IFactory.CreateOptiObject
        Dim TypeToCreate As Type = GetType(T)

        Dim Obj As Object = Nothing

        ' Select Case compares the Type objects for equality and runs only the first matching
        ' case.
        Select Case TypeToCreate
            Case GetType(IGainInfo)
                Obj = New GainInfo
            Case GetType(IGuillotineSnip)
                Obj = New GuillotineSnip
            Case GetType(IPackage)
                Obj = New Package
            Case GetType(IRest)
                Obj = New Rest
            Case GetType(IResult)
                Obj = New Result
            Case GetType(ISubResult)
                Obj = New SubResult
            Case GetType(IResultCut)
                Obj = New ResultCut
            Case GetType(IResultPosition)
                Obj = New ResultPosition
            Case GetType(ISubProject)
                Obj = New SubProject
            Case GetType(IProject)
                Obj = New Project
            Case GetType(ISummaries)
                Obj = New Base.Summaries
            Case GetType(IPosition)
                Obj = New Position
            Case GetType(ISubResult)
                Obj = New SubResult
            Case GetType(IUsedCut)
                Obj = New RensaBex.Base.UsedCut
            Case GetType(IUsedBlanc)
                Obj = New RensaBex.Base.UsedBlanc
            Case GetType(ISourceBlanc)
                Obj = New RensaBex.OptiObjects.SourceBlanc
            Case GetType(ISourceCut)
                Obj = New RensaBex.OptiObjects.SourceCut
            Case GetType(IHole)
                Obj = New RensaBex.OptiObjects.Hole
            Case GetType(IMaterial)
                Obj = New RensaBex.OptiObjects.Material
            Case GetType(ICuttingApproach)
                Obj = New RensaBex.OptiObjects.CuttingApproach
            ' Requesting IEnumerable(Of ICuttingApproach) yields a CuttingApproachLst, which is a
            ' different class from the one returned for ICuttingApproaches below.
            Case GetType(IEnumerable(Of ICuttingApproach))
                Obj = New RensaBex.OptiObjects.CuttingApproachLst
            Case GetType(ICuttingApproaches)
                Obj = New RensaBex.OptiObjects.CuttingApproaches

            Case Else
                Throw New Exception(String.Format("Nocht nicht implentiert {0}", TypeToCreate.Name))

        End Select
        ' Obj is never Nothing here, because any type without a case has already thrown.
        Return DirectCast(Obj, T)
    End Function

End Class
