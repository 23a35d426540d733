' Stand-in for the host's loading of classes by name (NTSIstanziaDll, strNomeDal, menu calls):
' finds a class by its name in the loaded assemblies (and the SytaVan*.dll of the host's folder) and
' creates the project's customisation in its place where one exists (CLF for CLE, CLH for CLD,
' FRO for FRM).
Imports System.IO
Imports System.Reflection

Public NotInheritable Class HostLoader
    Private Shared ReadOnly oLock As New Object
    Private Shared bCaricate As Boolean = False

    Private Sub New()
    End Sub

    ''' <summary>Folder of the host program (where SytaVan.dll and SytaVanCS.dll stand).</summary>
    Public Shared Function HostDir() As String
        Return Path.GetDirectoryName(New Uri(GetType(HostLoader).Assembly.CodeBase).LocalPath)
    End Function

    ''' <summary>Loads the customisation assemblies of the host's folder (SytaVan*.dll) not loaded yet (once).</summary>
    Public Shared Sub CaricaAssembly()
        SyncLock oLock
            If bCaricate Then Return
            bCaricate = True
            Dim loaded As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each a As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                loaded.Add(a.GetName().Name)
            Next
            For Each f As String In Directory.GetFiles(HostDir(), "SytaVan*.dll")
                If loaded.Contains(Path.GetFileNameWithoutExtension(f)) Then Continue For
                Try
                    Assembly.LoadFrom(f)
                Catch
                End Try
            Next
        End SyncLock
    End Sub

    ''' <summary>The class named strNome (no namespace) in the loaded assemblies, or Nothing.</summary>
    Public Shared Function TrovaTipo(ByVal strNome As String) As Type
        CaricaAssembly()
        For Each a As Assembly In AppDomain.CurrentDomain.GetAssemblies()
            If a.IsDynamic Then Continue For
            Dim tipi As Type()
            Try
                tipi = a.GetTypes()
            Catch ex As ReflectionTypeLoadException
                tipi = ex.Types
            Catch
                Continue For
            End Try
            For Each t As Type In tipi
                If t IsNot Nothing AndAlso t.IsClass AndAlso Not t.IsAbstract AndAlso
                   String.Equals(t.Name, strNome, StringComparison.OrdinalIgnoreCase) Then Return t
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>Name of the class the host creates for strNome: its customisation where the project
    ''' holds one (CLExxxx -> CLFxxxx, CLDxxxx -> CLHxxxx, FRMxxxx -> FROxxxx), else strNome.</summary>
    Public Shared Function TrovaTipoPersonalizzato(ByVal strNome As String) As Type
        Dim strPers As String = Nothing
        Select Case Left(strNome, 3).ToUpper
            Case "CLE" : strPers = "CLF" & Mid(strNome, 4)
            Case "CLD" : strPers = "CLH" & Mid(strNome, 4)
            Case "FRM" : strPers = "FRO" & Mid(strNome, 4)
        End Select
        Dim t As Type = Nothing
        If strPers IsNot Nothing Then t = TrovaTipo(strPers)
        If t Is Nothing Then t = TrovaTipo(strNome)
        Return t
    End Function

    ''' <summary>Class name for a host module name: "BExxxx"/"BNxxxx" -> "CLExxxx", "BDxxxx" -> "CLDxxxx",
    ''' "BSxxxx" -> "FRMxxxx"; any other name is kept.</summary>
    Public Shared Function NomeClasse(ByVal strNome As String) As String
        Select Case Left(strNome, 2).ToUpper
            Case "BE", "BN" : Return "CLE" & Mid(strNome, 3)
            Case "BD" : Return "CLD" & Mid(strNome, 3)
            Case "BS" : Return "FRM" & Mid(strNome, 3)
        End Select
        Return strNome
    End Function

    ''' <summary>Creates the class for strNome ("BExxxx", "BDxxxx", "CLExxxx", "FRMxxxx" ...), its
    ''' customisation in its place where one exists. Throws when no such class is found.</summary>
    Public Shared Function CreaOggetto(ByVal strNome As String) As Object
        Dim t As Type = TrovaTipoPersonalizzato(NomeClasse(strNome))
        If t Is Nothing Then Throw New TypeLoadException("Classe " & NomeClasse(strNome) & " non trovata")
        Return Activator.CreateInstance(t)
    End Function

    ''' <summary>Every child form class (derived from FRM__CHIL) found, customisations left out.</summary>
    Public Shared Function ElencoForm() As List(Of String)
        CaricaAssembly()
        Dim l As New List(Of String)
        For Each a As Assembly In AppDomain.CurrentDomain.GetAssemblies()
            If a.IsDynamic Then Continue For
            Dim tipi As Type()
            Try
                tipi = a.GetTypes()
            Catch ex As ReflectionTypeLoadException
                tipi = ex.Types
            Catch
                Continue For
            End Try
            For Each t As Type In tipi
                If t IsNot Nothing AndAlso t.IsSubclassOf(GetType(FRM__CHIL)) AndAlso Not t.IsAbstract AndAlso
                   t.Name.StartsWith("FRM", StringComparison.OrdinalIgnoreCase) AndAlso Not l.Contains(t.Name) Then l.Add(t.Name)
            Next
        Next
        l.Sort()
        Return l
    End Function
End Class
