' Shared helpers for import targets. They classify a target enum value, map it to its holder
' (project or database) and to its concrete object type, and look up column metadata for a
' property of that type. GetColumnInfoForTypImportTarget chains GetTypeForTypImportTarget with the
' global TypeColumnInfos registry. Further helpers build numbered expression field names and ask
' the user before an already calculated project result is discarded.
Imports RensaBex

Public Class FktAllg

    ''' <summary>
    ''' Returns True only for Rohling and Zuschnitt; every other target returns False.
    ''' </summary>
    Public Shared Function IsBlancOrCut(TypImportTarget As En.TypImportTargetEnum) As Boolean

        Select Case TypImportTarget
            Case En.TypImportTargetEnum.Rohling,
                En.TypImportTargetEnum.Zuschnitt
                Return True
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Material, Rohling and Zuschnitt belong to the project; MaterialDb and SourceItemDb belong to
    ''' the database. Any other filter value gives None. Keep this mapping in step with the overload
    ''' that takes TypImportTargetEnum.
    ''' </summary>
    Public Shared Function GetTypImportTargetHolder(TypImportTargetFilter As En.TypImportTargetFilterEnum) As En.TypImportTargetHolderEnum
        Select Case TypImportTargetFilter
            Case En.TypImportTargetFilterEnum.Material,
                En.TypImportTargetFilterEnum.Rohling,
                En.TypImportTargetFilterEnum.Zuschnitt

                Return En.TypImportTargetHolderEnum.Project

            Case En.TypImportTargetFilterEnum.MaterialDb,
                En.TypImportTargetFilterEnum.SourceItemDb

                Return En.TypImportTargetHolderEnum.Database
        End Select

        Return En.TypImportTargetHolderEnum.None
    End Function

    ''' <summary>
    ''' This is the same mapping as the filter overload, applied to the target enum.
    ''' </summary>
    Public Shared Function GetTypImportTargetHolder(TypImportTarget As En.TypImportTargetEnum) As En.TypImportTargetHolderEnum
        Select Case TypImportTarget
            Case En.TypImportTargetEnum.Material,
                En.TypImportTargetEnum.Rohling,
                En.TypImportTargetEnum.Zuschnitt

                Return En.TypImportTargetHolderEnum.Project

            Case En.TypImportTargetEnum.MaterialDb,
                En.TypImportTargetEnum.SourceItemDb

                Return En.TypImportTargetHolderEnum.Database
        End Select

        Return En.TypImportTargetHolderEnum.None
    End Function

    ''' <summary>
    ''' Unlisted targets give Nothing, which callers such as GetColumnInfoForTypImportTarget check
    ''' for.
    ''' </summary>
    Public Shared Function GetTypeForTypImportTarget(TypImportTarget As En.TypImportTargetEnum) As Type
        Select Case TypImportTarget
            Case En.TypImportTargetEnum.Material
                Return GetType(OptiObjects.Material)
            Case En.TypImportTargetEnum.Rohling
                Return GetType(OptiObjects.SourceBlanc)
            Case En.TypImportTargetEnum.Zuschnitt
                Return GetType(OptiObjects.SourceCut)

            Case En.TypImportTargetEnum.MaterialDb
                Return GetType(PriviNixDatabase.CutOptiData.MaterialDb)
            Case En.TypImportTargetEnum.SourceItemDb
                Return GetType(PriviNixDatabase.CutOptiData.SourceItemDb)

            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Returns Nothing in three cases: PropertyName is empty or Nothing (VB treats Nothing as equal
    ''' to ""), the target has no mapped type, or the type's column dictionary has no entry for the
    ''' property.
    ''' </summary>
    Public Shared Function GetColumnInfoForTypImportTarget(TypImportTarget As En.TypImportTargetEnum,
                                                           PropertyName As String) As DorraLor.Helpers.ColumnInfo

        If PropertyName <> "" Then
            Dim TypTarget As Type = GetTypeForTypImportTarget(TypImportTarget)
            If TypTarget IsNot Nothing Then
                Dim TypeColumnInfos As DorraLor.Helpers.TypeColumnInfos = DorraLor.GlobalInfos.TypeColumnInfos.GetItemForType(TypTarget)
                If TypeColumnInfos.ColumnInfoDic.ContainsKey(PropertyName) Then
                    Return (TypeColumnInfos.ColumnInfoDic.Item(PropertyName))
                End If
            End If
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' For example, Index 3 gives "Field3".
    ''' </summary>
    Public Shared Function GetExpressionFieldname(Index As Integer) As String
        Return $"{Co.FieldNameExpression}{Index}"
    End Function

    ''' <summary>
    ''' Does nothing when the project has no calculated result. Otherwise it asks a Yes/No question,
    ''' and any answer other than Yes throws OperationCanceledException, so the caller must stop
    ''' there. On Yes it clears CalcProject before the caller continues.
    ''' </summary>
    Public Shared Sub DoCheckWeiterMoeglich(Owner As IWin32Window,
                                            OptiOnlineProject As CutOptiOnlineObjects.OptiOnlineProject)
        If OptiOnlineProject.CalcProject IsNot Nothing Then
            Dim mldg As String = $"Das im Projekt bereits berechnete Ergebnis muß dabei gelöscht werden.{vbCrLf}Möchten Sie fortsetzen?"

            If DorraLor.mFktDirekt.MsgDX(Owner, mldg,
                                MessageBoxIcon.Question,
                                "Frage", MessageBoxButtons.YesNo, MessageBoxDefaultButton.Button1) <> DialogResult.Yes Then
                Throw New OperationCanceledException("Nutzer-Abbruch")
            End If

            OptiOnlineProject.CalcProject = Nothing
        End If
    End Sub



End Class
