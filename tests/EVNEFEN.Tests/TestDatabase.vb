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

    ''' <summary>
    ''' Mono's settings provider reads the settings of the running program (the test runner), not
    ''' this test config, so the stand-in addresses of stubs/servers/local.settings are applied here,
    ''' once, before the first database.
    ''' </summary>
    Shared Sub New()
        Dim dir = Path.GetDirectoryName(GetType(TestDatabase).Assembly.Location)
        Do Until File.Exists(Path.Combine(dir, "stubs", "servers", "local.settings"))
            dir = Path.GetDirectoryName(dir)
        Loop
        For Each pair In File.ReadAllLines(Path.Combine(dir, "stubs", "servers", "local.settings")).Where(Function(l) Not l.StartsWith("#")).Select(Function(l) l.Split({"="c}, 2))
            If pair.Length = 2 AndAlso Global.EVNEFEN.My.MySettings.Default.Properties(pair(0)) IsNot Nothing Then Global.EVNEFEN.My.MySettings.Default(pair(0)) = pair(1)
        Next
    End Sub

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

    ''' <summary>
    ''' A centre on the current database as the program's new-centre path makes it (frmNewCentreDetails
    ''' with its first user, then the structure version), its details loaded into clsCentreDetails.
    ''' </summary>
    Public Shared Sub CreateCentre(Optional name As String = "Wattle Early Learning")
        Using centre As New frmNewCentreDetails
            centre.Show()
            centre.txtCentreName.Text = name
            centre.txtFirstName.Text = "Sam"
            centre.txtSurname.Text = "Lee"
            centre.txtLogin.Text = "sam"
            centre.txtPassword.Text = "pw"
            centre.btnSave.PerformClick()
        End Using
        Call New DataStructure().UpdateDBVersion()
        Assert.True(clsCentreDetails.RefreshCentreDetails())
    End Sub

    ''' <summary>Inserts one row into the table: the values are column name and value pairs, sent as parameters.</summary>
    Public Shared Sub Insert(table As String, ParamArray values As Object())
        Dim cmd = gblDBConnector.GetCommand()
        Dim names = Enumerable.Range(0, values.Length \ 2).Select(Function(i) CStr(values(2 * i))).ToArray()
        cmd.CommandText = "Insert Into " & table & " (" & String.Join(", ", names) & ") Values (" & String.Join(", ", names.Select(Function(n) "?")) & ")"
        For i = 0 To names.Length - 1
            cmd.Parameters.Add(gblDBConnector.GetParameter(names(i), values(2 * i + 1)))
        Next
        gblDBConnector.ExecuteNonQuery(cmd, Nothing)
    End Sub

    ''' <summary>
    ''' Waits, for at most the given seconds, until done, handling the test thread's window messages
    ''' meanwhile. A form made on the test thread puts its own synchronization context there, so the
    ''' program's awaits come back through these messages; a test must not Await (that would move the
    ''' rest of the run onto another thread, away from the forms and their messages) but wait here.
    ''' </summary>
    Public Shared Sub Pump(done As Func(Of Boolean), Optional seconds As Integer = 60)
        Dim until = Date.Now.AddSeconds(seconds)
        Do Until done() OrElse Date.Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.True(done(), $"still waiting after {seconds} s")
    End Sub

    ''' <summary>Answers each message box shown with the first of the buttons named that it has (else its first
    ''' button); gives each box's caption and text.</summary>
    Public Shared Function AnswerMessageBoxes(ParamArray buttons As String()) As List(Of String)
        Dim answered As New List(Of String)
        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Dim text = box.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(box)))
            answered.Add(box.Text & ": " & String.Join(" ", text))
            Dim shown = box.Controls.OfType(Of Button)().ToList()
            Dim answer = buttons.Select(Function(name) shown.FirstOrDefault(Function(b) b.Text.Replace("&", "") = name)).FirstOrDefault(Function(b) b IsNot Nothing)
            Call If(answer, shown.First()).PerformClick()
        Next
        Return answered
    End Function

    ''' <summary>A started timer that prints each report viewer from its tool bar once it shows (modal or not) and closes it.</summary>
    Public Shared Function PrintingViewers() As Windows.Forms.Timer
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each viewer In Application.OpenForms.OfType(Of frmReportsViewer)().Where(Function(v) v.Visible).ToList()
                                       viewer.crViewer.Controls.OfType(Of ToolStrip)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Print").PerformClick()
                                       viewer.Close()
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>Waits for the task as Pump does and gives back its result (or throws its exception).</summary>
    Public Shared Function Pump(Of T)(task As Task(Of T), Optional seconds As Integer = 60) As T
        Pump(Function() task.IsCompleted, seconds)
        Return task.GetAwaiter().GetResult()
    End Function

    Public Shared Sub Pump(task As Task, Optional seconds As Integer = 60)
        Pump(Function() task.IsCompleted, seconds)
        task.GetAwaiter().GetResult()
    End Sub

    Private Shared Sub Point(file As String)
        gblXMLDB = New XMLDBNEW With {.DatabaseType = "ACCDB", .DatabaseLocation = file, .DatabaseName = Path.GetFileName(file)}
    End Sub
End Class
