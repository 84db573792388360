Imports System.Data.Common

''' <summary>
''' The data layer as the program uses it: its Jet SQL (through AccessDB, clsDAC and the modLibrary
''' helpers) on a database made by its own structure update.
''' </summary>
Public Class DatabaseTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for every Fact, so this call runs before each test
    ''' and no test sees rows written by another.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
    End Sub

    ''' <summary>
    ''' Reads one column of every row as text, in the table's row order. CStr throws on DBNull, so
    ''' the column must hold a value in each row read.
    ''' </summary>
    Private Shared Function Texts(dt As DataTable, column As String) As String()
        Return dt.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(column))).ToArray()
    End Function

    <Fact>
    Public Sub SchemaBuildCreatesTablesAndRunsAgainOverData()
        ' The connector's connection is cast to the ADO.NET base class to reach GetSchema, whose
        ' "Tables" collection gives one row per table with its name in TABLE_NAME.
        Using conn = DirectCast(gblDBConnector.GetDbConnection(), DbConnection)
            conn.Open()
            ' Names are compared ignoring case. Subset passes when these nine tables are among
            ' those found, whatever other tables exist.
            Dim tables As New HashSet(Of String)(Texts(conn.GetSchema("Tables"), "TABLE_NAME"), StringComparer.OrdinalIgnoreCase)
            Assert.Subset(tables, New HashSet(Of String)({"CentreDetails", "UserDetails", "Families", "Children", "Classifications", "Sessions", "AccountTransactions", "AccountSummary", "CCSEnrolments"}))
        End Using
        ' Top 1 on a table that may be empty still returns the full column set, so the column
        ' count and types are checked without needing a row.
        Dim dt = gblDBConnector.GetDataTable("Select top 1 * from AccountTransactions")
        Assert.Equal(75, dt.Columns.Count)
        Assert.Equal(GetType(Integer), dt.Columns("ID").DataType)
        Assert.Equal(GetType(DateTime), dt.Columns("TransDate").DataType)
        Assert.Equal(GetType(Boolean), dt.Columns("FeeGenerated").DataType)
        Assert.Equal(GetType(Decimal), dt.Columns("Amount").DataType)
        ' TypeOfCare comes back as a 16-bit Short, not an Integer, so code reading it must convert
        ' rather than cast to Integer.
        Assert.Equal(GetType(Short), gblDBConnector.GetDataTable("Select * from Classifications").Columns("TypeOfCare").DataType)

        ' This row exists before the structure update runs again, so the last assertion shows that
        ' the rerun keeps existing data.
        gblDBConnector.ExecuteNonQuery("Insert Into AccountTransactions (Comments, Amount) Values ('kept', 12.5)")
        Using form As New frmUpdateDataStructure()
            ' UpdateKMTables is a non-public instance method, so it is reached through reflection
            ' on a throwaway form.
            GetType(frmUpdateDataStructure).GetMethod("UpdateKMTables", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form, Nothing)
        End Using
        ' The filter says 'KEPT' while the row says 'kept', so Jet's text comparison ignores case.
        ' The amount comes back as the Decimal 12.5.
        Assert.Equal(12.5D, gblDBConnector.GetSQLValue("Select Amount From AccountTransactions Where Comments = 'KEPT'"))
    End Sub

    <Fact>
    Public Sub DatesAsLiteralsTextAndParametersCompareAndSort()
        ' The same column is written three ways: a SqlDate literal (12 March), the date's CStr
        ' text (10 March 8:30) and a parameter (4 March).
        Dim fourth = #3/4/2021#, tenth = #3/10/2021 8:30:00 AM#, twelfth = #3/12/2021#
        gblDBConnector.ExecuteNonQuery("Insert Into AccountTransactions (Comments, TransDate) Values ('hash', " & SqlDate(twelfth) & ")")
        gblDBConnector.ExecuteNonQuery("Insert Into AccountTransactions (Comments, TransDate) Values ('text', '" & CStr(tenth) & "')")
        Dim cmd = gblDBConnector.GetCommand()
        cmd.CommandText = "Insert Into AccountTransactions (Comments, TransDate) Values ('param', ?)"
        cmd.Parameters.Add(gblDBConnector.GetParameter("TransDate", fourth))
        gblDBConnector.ExecuteNonQuery(cmd, Nothing)

        ' The literals are month first, so the range is 1 to 11 March. 12 March falls out, and
        ' descending order gives 10 March 8:30 and then 4 March.
        Dim dt = gblDBConnector.GetDataTable("Select Comments, TransDate From AccountTransactions Where TransDate Between #03/01/2021# And #03/11/2021# Order By TransDate Desc")
        Assert.Equal({"text", "param"}, Texts(dt, "Comments"))
        ' The date written as text keeps its time of day when it is read back.
        Assert.Equal(tenth, dt.Rows(0)("TransDate"))
        ' Compared with the same CStr text, only the 12 March row is later than 10 March 8:30.
        Assert.Equal("hash", gblDBConnector.GetSQLValue("Select Comments From AccountTransactions Where TransDate > '" & CStr(tenth) & "'"))
        Assert.Equal(twelfth, gblDBConnector.GetSQLValue("Select Max(TransDate) From AccountTransactions"))
    End Sub

    <Fact>
    Public Sub BooleansAsTrueMinusOneAndGetBoolFilter()
        ' True, -1 and GetBool(True) store the same value, so the counts below are 3 for both True
        ' and -1. Elm is given no value.
        gblDBConnector.ExecuteNonQuery("Insert Into Children (Surname, Visible) Values ('Ash', True)")
        gblDBConnector.ExecuteNonQuery("Insert Into Children (Surname, Visible) Values ('Birch', -1)")
        gblDBConnector.ExecuteNonQuery("Insert Into Children (Surname, Visible) Values ('Cedar', " & gblDBConnector.GetBool(True) & ")")
        gblDBConnector.ExecuteNonQuery("Insert Into Children (Surname, Visible) Values ('Dogwood', " & gblDBConnector.GetBool(False) & ")")
        gblDBConnector.ExecuteNonQuery("Insert Into Children (Surname) Values ('Elm')")

        Assert.Equal(3, gblDBConnector.GetSQLValue("Select Count(*) From Children Where Visible = True"))
        Assert.Equal(3, gblDBConnector.GetSQLValue("Select Count(*) From Children Where Visible = -1"))
        ' Elm, inserted without Visible, matches the GetBool(False) filter along with Dogwood, so
        ' the column reads as false when it is left out.
        Assert.Equal({"Dogwood", "Elm"}, Texts(gblDBConnector.GetDataTable("Select Surname From Children Where Visible = " & gblDBConnector.GetBool(False) & " Order By Surname"), "Surname"))
        Assert.Equal(True, gblDBConnector.GetSQLValue("Select Visible From Children Where Surname = 'birch'"))
    End Sub

    <Fact>
    Public Sub ConcatenationWithNullIIfFormatAndTop()
        gblDBConnector.ExecuteNonQuery("Insert Into Children (Surname, FirstName, DOB, Visible) Values ('Smith', 'Ann', #07/25/2019#, True)")
        gblDBConnector.ExecuteNonQuery("Insert Into Children (Surname, DOB) Values ('Jones', #01/02/2020#)")

        ' With &, a null FirstName joins as empty text, giving "Jones, ". Jones has no Visible, so
        ' IIf takes 'off'. Format's dd/mm/yyyy turns the month-first #01/02/2020# into 02/01/2020.
        Dim dt = gblDBConnector.GetDataTable("Select Surname & ', ' & FirstName As ChildName, IIf(Visible, 'on', 'off') + ' ' + Format(DOB, 'dd/mm/yyyy') As Info From Children Order By Surname")
        Assert.Equal({"Jones, ", "Smith, Ann"}, Texts(dt, "ChildName"))
        Assert.Equal({"off 02/01/2020", "on 25/07/2019"}, Texts(dt, "Info"))

        Dim cb As New ComboBox()
        ' Ordered by DOB ascending, Top 1 keeps Smith (2019) over Jones (2020), and oCBOne loads
        ' only that surname into the combo.
        clsDAC.oCBOne(cb, "Select Top 1 Surname From Children Order By DOB", "TXT", "Surname", gblConnectionString)
        Assert.Equal({"Smith"}, cb.Items.Cast(Of String)().ToArray())
    End Sub

    <Fact>
    Public Sub CommandBuilderUpdateWritesRowsAndReadsBackTheirIds()
        Using conn = gblDBConnector.GetDbConnection()
            Dim da = gblDBConnector.BuildDataAdapter(conn, "Select * From Classifications", "Classifications")
            Dim ds As New DataSet()
            da.Fill(ds)
            Dim row = ds.Tables("Classifications").NewRow()
            row("Name") = "Room 1" : row("TypeID") = CInt(TypeOfClassification.ClassType) : row("SubsidyValue") = 10.25D : row("ModifiedOn") = Now
            ds.Tables("Classifications").Rows.Add(row)
            da.Update(ds)
            ' After Update, the new row's ID holds the key the database gave it, which is the same
            ' ID a fresh query finds.
            Assert.Equal(row("ID"), gblDBConnector.GetSQLValue("Select ID From Classifications Where Name = 'Room 1'"))

            ' Updating the same row again must issue an update, not a second insert. The Single
            ' below fails if two rows exist.
            row("Name") = "Room 2" : row("Visible") = True
            da.Update(ds)
        End Using
        Dim dt = gblDBConnector.GetDataTable("Select * From Classifications")
        Assert.Equal("Room 2", dt.Rows.Cast(Of DataRow)().Single()("Name"))
        Assert.Equal(True, dt.Rows(0)("Visible"))
        Assert.Equal(10.25D, dt.Rows(0)("SubsidyValue"))
    End Sub

    <Fact>
    Public Sub IsUniqueChecksASurnameWithAnApostrophe()
        ' The apostrophe is doubled inside the SQL literal. IsUnique gets the plain name, must
        ' find it, and must not match O'Neil.
        gblDBConnector.ExecuteNonQuery("Insert Into Children (Surname) Values ('O''Brien')")
        Assert.False(IsUnique("Children", "Surname", "O'Brien"))
        Assert.True(IsUnique("Children", "Surname", "O'Neil"))
    End Sub

    <Fact>
    Public Sub MissingTableIsReported()
        Assert.False(gblDBConnector.TablesExists("NoSuchTable"))
        ' AddField on an absent table throws with exactly "Table Not Found".
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() gblDBConnector.AddField("Name", "NoSuchTable", ColType.Text, 50))
        Assert.Equal("Table Not Found", ex.Message)
        ' GetDataTable lets the OLE DB provider's exception through unchanged, and its message
        ' quotes the missing table's name.
        Dim oledb = Assert.ThrowsAny(Of DbException)(Function() gblDBConnector.GetDataTable("Select * From NoSuchTable"))
        Assert.Equal("OleDbException", oledb.GetType().Name)
        Assert.Contains("'NoSuchTable'", oledb.Message)
    End Sub

End Class
