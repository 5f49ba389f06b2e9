' Loads DLL files given by full path and records, for each one, toolbox entries for the report
' control classes it contains. DoCheckAndLoadDlls takes one snapshot of the loaded assemblies and
' passes it to DoCheckAndLoadDll for each path. DoCheckAndLoadDll reuses an assembly already in
' that snapshot whose file name matches. Otherwise it copies the file into the executing
' assembly's directory and loads it from there. CheckToolboxItems then scans the assembly's types,
' and GetToolBoxItemInfoForTyp builds each entry from the type's attributes.
Namespace Fkt.Assemblies
Friend Module mFktAssemblies
    Friend Function DoCheckAndLoadDlls(ByVal Dlls As IEnumerable(Of String)) As Helpers.cDlls
        Dim ret = New Helpers.cDlls

        ' Count enumerates the sequence; an empty input returns an empty collection without
        ' querying the loaded assemblies.
        If Dlls.Count > 0 Then
            ' The snapshot is taken once before the loop, so assemblies loaded by earlier
            ' iterations are not part of it.
            Dim AssLoaded = DorraLor.FktAssembly.GetLoadedAssemblies({"*"}, {})

            For Each Dll In Dlls
                Dim oDll = DoCheckAndLoadDll(AssLoaded, Dll)
                If oDll IsNot Nothing Then
                    ret.Add(oDll)
                End If
            Next

        End If

        Return ret
    End Function


    Friend Function DoCheckAndLoadDll(ByVal AssLoaded As List(Of System.Reflection.Assembly), ByVal FullFileName As String) As Helpers.cDll


        Dim ret = New Helpers.cDll(FullFileName)
        ' Matching uses the bare file name only. An assembly already loaded from any directory
        ' under that name is reused, and the file at FullFileName is then neither checked for
        ' existence nor copied.
        Dim LoadedAss = GetLoadedAssFuerFilename(AssLoaded, FullFileName)
        If LoadedAss Is Nothing Then
            If IO.File.Exists(ret.FullFileName) = False Then
                Throw New DorraLor.Ex.FileNotFoundException(ret.FullFileName, "Dll")
            End If

            Dim ExecuteAssLocation = System.Reflection.Assembly.GetExecutingAssembly.Location
            Dim ExecuteDir = IO.Path.GetDirectoryName(ExecuteAssLocation)
            Dim FullInExecuteDir = IO.Path.Combine(ExecuteDir, ret.Filename)

            Dim DoCopy As Boolean = True
            If IO.File.Exists(FullInExecuteDir) Then
                Dim FiSrc = New IO.FileInfo(ret.FullFileName)
                Dim FiTrg = New IO.FileInfo(FullInExecuteDir)

                ' Equal creation times count as the same file and the existing copy is kept. If
                ' the path already points into the executing directory, source and target are one
                ' file, so nothing is copied. Otherwise the old copy is deleted first, because
                ' File.Copy without overwrite throws when the target exists.
                If FiSrc.CreationTime = FiTrg.CreationTime Then
                    DoCopy = False
                Else
                    IO.File.Delete(FullInExecuteDir)
                End If
            End If

            If DoCopy Then
                IO.File.Copy(ret.FullFileName, FullInExecuteDir)
            End If

            Try
                ' The handler is attached only around LoadFile and detached in Finally, so it
                ' stays registered only while this load runs, even when the load throws.
                AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf EhResolveEventHandler

                LoadedAss = System.Reflection.Assembly.LoadFile(FullInExecuteDir)
            Catch ex As Exception
                Throw
            Finally
                RemoveHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf EhResolveEventHandler
            End Try


        End If



        ' Runs for reused and newly loaded assemblies alike. GetTypes throws
        ' ReflectionTypeLoadException if some types cannot be loaded.
        CheckToolboxItems(LoadedAss, ret)


        Return ret
    End Function

    Private Sub CheckToolboxItems(ByVal LoadedAss As System.Reflection.Assembly, ByVal Dll As Helpers.cDll)
        Dim tps = LoadedAss.GetTypes

        Dim BaseTypeControl = GetType(DevExpress.XtraReports.UI.XRControl)
        Dim BaseTypeReport = GetType(DevExpress.XtraReports.UI.XtraReportBase)

        For Each tp In tps
            ' Keeps public, non-abstract classes deriving from XRControl. Anything assignable to
            ' XtraReportBase is excluded, so report classes never become toolbox items.
            If tp.IsClass And tp.IsPublic Then
                If tp.IsAbstract = False Then
                    If BaseTypeReport.IsAssignableFrom(tp) = False Then
                        If BaseTypeControl.IsAssignableFrom(tp) Then
                            Dim info = GetToolBoxItemInfoForTyp(tp)
                            Dll.ToolboxInfos.Add(info)
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Generic convenience overload; it forwards GetType(tType) to the overload below.
    ''' </summary>
    Friend Function GetToolBoxItemInfoForTyp(Of tType)() As Helpers.cToolboxInfo
        Return GetToolBoxItemInfoForTyp(GetType(tType))
    End Function

    Friend Function GetToolBoxItemInfoForTyp(ByVal Type As System.Type) As Helpers.cToolboxInfo
        Dim ret = New Helpers.cToolboxInfo With {
            .Type = Type
        }


        ' A bitmap is set only when the type carries a ToolboxBitmapAttribute; otherwise Bitmap
        ' keeps its default.
        Dim AttrBitmap = DorraLor.FktClasses.GetFirstAttribute(Of System.Drawing.ToolboxBitmapAttribute)(Type)
        If AttrBitmap IsNot Nothing Then
            ret.Bitmap = AttrBitmap.GetImage(Type)
        End If

        Dim AttrRsInfo = DorraLor.FktClasses.GetFirstAttribute(Of DorraLor.Attr.RsInfo)(Type)
        ' RsInfo takes precedence. When it is present, Description and DisplayName attributes are
        ' ignored. Without it, each of those two attributes is applied independently if present.
        If AttrRsInfo Is Nothing Then
            Dim AttrDescr = DorraLor.FktClasses.GetFirstAttribute(Of System.ComponentModel.DescriptionAttribute)(Type)
            If AttrDescr IsNot Nothing Then
                ret.Description = AttrDescr.Description
            End If
            Dim AttrDisplayName = DorraLor.FktClasses.GetFirstAttribute(Of System.ComponentModel.DisplayNameAttribute)(Type)
            If AttrDisplayName IsNot Nothing Then
                ret.DisplayName = AttrDisplayName.DisplayName
            End If
        Else
            ret.DisplayName = AttrRsInfo.Name
            ret.Description = AttrRsInfo.Description
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Returning Nothing means this handler never supplies an assembly, so resolution proceeds as
    ''' if it were absent.
    ''' </summary>
    Private Function EhResolveEventHandler(ByVal sender As Object, ByVal args As ResolveEventArgs) As System.Reflection.Assembly
        Return Nothing
    End Function
    Private Function GetLoadedAssFuerFilename(ByVal AssLoaded As List(Of System.Reflection.Assembly), ByVal FullFileName As String) As System.Reflection.Assembly
        Dim FN = IO.Path.GetFileName(FullFileName)

        For Each oAss In AssLoaded
            ' Dynamic assemblies are skipped because they have no file, and reading Location on
            ' them throws NotSupportedException.
            If oAss.IsDynamic = False Then
                Dim f = oAss.Location
                Dim FN2 = IO.Path.GetFileName(f)
                ' The first assembly whose file name matches wins.
                If FN2 = FN Then
                    Return oAss
                End If
            End If
        Next

        Return Nothing
    End Function

End Module
End Namespace
