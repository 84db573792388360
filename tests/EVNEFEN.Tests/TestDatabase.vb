Imports System.Reflection

' The program keeps its database in globals, so tests that use one must not run side by side.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh database for a test, made the way the program makes a new one: AccessDB.CreateDatabase,
''' then the structure update of frmUpdateDataStructure (its KM and CCS table steps). The program's
''' globals (gblXMLDB, gblDBConnector, gblConnectionString) are pointed at it. The first call builds
''' the structure; later calls copy that new, empty file. The files go when the test run ends.
''' </summary>
Public NotInheritable Class TestDatabase
    Private Shared _template As String

    Public Shared Function Create() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "evnefen-tests-" & Diagnostics.Process.GetCurrentProcess().Id)
        If Not Directory.Exists(dir) Then
            Directory.CreateDirectory(dir)
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() If Directory.Exists(dir) Then Directory.Delete(dir, True)
        End If
        Dim file = Path.Combine(dir, Guid.NewGuid().ToString("N") & ".accdb")
        If _template IsNot Nothing Then
            IO.File.Copy(_template, file)
            Point(file)
            Dim database = DBManager.GetDatabase(gblXMLDB)
            gblDBConnector = CType(database, AccessDB)
            gblXMLDB.MainConnectionString = gblDBConnector.GetConnectionString
            gblConnectionString = gblXMLDB.MainConnectionString
            Return file
        End If
        AccessDB.CreateDatabase(file)
        Point(file)
        Using form As New frmUpdateDataStructure()
            For Each stepName In {"UpdateKMTables", "UpdateCCSTables"}
                Try
                    GetType(frmUpdateDataStructure).GetMethod(stepName, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, Nothing)
                Catch ex As TargetInvocationException
                    Throw ex.InnerException
                End Try
            Next
        End Using
        _template = file & ".template"
        IO.File.Copy(file, _template)
        Return file
    End Function

    Private Shared Sub Point(file As String)
        gblXMLDB = New XMLDBNEW With {.DatabaseType = "ACCDB", .DatabaseLocation = file, .DatabaseName = Path.GetFileName(file)}
    End Sub
End Class
