''' <summary>
''' Reports: a receipt printed from modReceipts opens in frmReportsViewer, and the viewer's Print
''' writes the receipt rows the database holds.
''' </summary>
Public Class ReportsTests

    ''' <summary>The rows of one table in the printed document, as column name to text.</summary>
    Private Shared Function PrintedRows(lines As String(), table As String) As List(Of Dictionary(Of String, String))
        ' Finds the table's title line, which starts with the table name and " (". The column
        ' header is read from the next line. Data rows start three lines below the title, so the
        ' one line between the header and the first row is skipped.
        Dim start = Array.FindIndex(lines, Function(l) l.StartsWith(table & " ("))
        Assert.True(start >= 0, "no " & table & " in the printed report")
        Dim header = lines(start + 1).Split({" | "}, StringSplitOptions.None).Select(Function(h) h.Trim()).ToArray()
        ' Rows are taken up to the first empty line, so each table in the printed output must end
        ' with a blank line. A table with a header but no rows gives an empty list.
        Return lines.Skip(start + 3).TakeWhile(Function(l) l <> "").Select(Function(l)
                                                                            Dim cells = l.Split({" | "}, StringSplitOptions.None)
                                                                            ' Cells are matched to header names by position. A
                                                                            ' row shorter than the header gets "" for its
                                                                            ' missing columns, and cells past the last header
                                                                            ' are dropped. For example, header "ReceiptNo |
                                                                            ' Comments" with row "7 | X" gives {ReceiptNo: "7",
                                                                            ' Comments: "X"}. Two headers with the same name
                                                                            ' would make ToDictionary throw.
                                                                            Return header.Select(Function(h, i) New KeyValuePair(Of String, String)(h, If(i < cells.Length, cells(i).Trim(), ""))).ToDictionary(Function(p) p.Key, Function(p) p.Value)
                                                                        End Function).ToList()
    End Function

    <Fact>
    Public Sub ReceiptReportPrintsTheReceiptRows()
        ' Each run starts with a fresh database and centre row, so the two receipts inserted below
        ' are the only ones the report can find.
        TestDatabase.Create()
        TestDatabase.CreateCentre()
        Dim family = Guid.NewGuid().ToString(), child = Guid.NewGuid().ToString(), cash = Guid.NewGuid().ToString()
        Dim receipt1 = Guid.NewGuid().ToString(), receipt2 = Guid.NewGuid().ToString()
        TestDatabase.Insert("Families", "FamilyGuid", family, "GuardiansSurname", "Smith", "GuardiansFirstName", "Ann", "Visible", True)
        TestDatabase.Insert("Children", "ChildrenGuid", child, "Surname", "Smith", "Firstname", "Tom", "Visible", True)
        ' The classification's TypeID marks it as a payment type. Both receipts point at it
        ' through PaymentTypeGuid, and the test expects its Name in every row's
        ' PaymentDescription.
        TestDatabase.Insert("Classifications", "ClassificationsGuid", cash, "Name", "Cash", "TypeID", CInt(TypeOfClassification.PaymentType))
        TestDatabase.Insert("Receipt", "ReceiptNo", 7, "ReceiptDate", #3/4/2024#, "TotalAmount", 55D, "ReceiptGUID", receipt1, "PaymentTypeGuid", cash, "FamilyGuid", family)
        TestDatabase.Insert("Receipt", "ReceiptNo", 8, "ReceiptDate", #3/11/2024#, "TotalAmount", 20D, "ReceiptGUID", receipt2, "PaymentTypeGuid", cash, "FamilyGuid", family)
        ' Each transaction's EntryGuid reuses its receipt's guid. That gives receipt 7 one
        ' transaction of 55 and receipt 8 one of 20, and the Comments and ChildAmount checks
        ' depend on that pairing.
        TestDatabase.Insert("AccountTransactions", "EntryGuid", receipt1, "ChildGuid", child, "FamilyGuid", family, "EntryType", CInt(EntryTypes.Payment), "Amount", 55D, "Comments", "March fees")
        TestDatabase.Insert("AccountTransactions", "EntryGuid", receipt2, "ChildGuid", child, "FamilyGuid", family, "EntryType", CInt(EntryTypes.Payment), "Amount", 20D, "Comments", "Excursion")

        ' PRINTER_FOLDER sends printed output to a folder that is new for each run. The test later
        ' reads the single file under its "Default" subfolder, and Single would fail if files from
        ' another run were there.
        Dim printer = Path.Combine(Path.GetTempPath(), "evnefen-tests", Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("PRINTER_FOLDER", printer)
        Dim shown As frmReportsViewer = Nothing
        ' PrintAccountReceipts does not return while the viewer is open, so the viewer is driven
        ' from a timer. The timer ticks every 100 ms on the message loop that keeps running inside
        ' that call.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   shown = Application.OpenForms.OfType(Of frmReportsViewer)().FirstOrDefault()
                                   If shown Is Nothing Then Return
                                   ' The timer is stopped before Print is pressed, so a later tick
                                   ' cannot find the same viewer again and press Print a second
                                   ' time.
                                   timer.Stop()
                                   Dim bar = shown.crViewer.Controls.OfType(Of ToolStrip)().Single()
                                   ' Print is found by its text on the viewer's single ToolStrip.
                                   ' Single throws if the bar is missing or if more than one item
                                   ' is named Print.
                                   bar.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Print").PerformClick()
                                   ' Closing the viewer is what lets PrintAccountReceipts return
                                   ' to the test.
                                   shown.Close()
                               End Sub
        timer.Start()
        Try
            ' Prints receipt numbers 7 through 8 for families from "Smith Ann" to "Smith Ann",
            ' which covers both inserted receipts.
            modReceipts.PrintAccountReceipts("ReceiptByReceipt", "7", "8", "Smith Ann", "Smith Ann")
        Finally
            ' Runs even if printing throws. The timer is released and PRINTER_FOLDER is cleared,
            ' so later tests do not print into this folder.
            timer.Dispose()
            Environment.SetEnvironmentVariable("PRINTER_FOLDER", Nothing)
        End Try

        ' shown is set by the tick handler. If the viewer never appeared it is still Nothing, and
        ' this line fails.
        Assert.Equal("Receipt Report", shown.Text)
        Dim lines = File.ReadAllLines(Directory.GetFiles(Path.Combine(printer, "Default")).Single())
        Assert.Contains("txtReceiptNo: Receipt", lines)
        Dim rows = PrintedRows(lines, "Receipts")
        ' The rows are expected in receipt-number order, so 7 lines up with "March fees" and 55,
        ' and 8 with "Excursion" and 20.
        Assert.Equal({"7", "8"}, rows.Select(Function(r) r("ReceiptNo")))
        Assert.Equal({"March fees", "Excursion"}, rows.Select(Function(r) r("Comments")))
        Assert.Equal({55D, 20D}, rows.Select(Function(r) CDec(r("ChildAmount"))))
        Assert.All(rows, Sub(r)
                             Assert.Equal("Smith Ann", r("FamilyName"))
                             Assert.Equal("Cash", r("PaymentDescription"))
                         End Sub)
    End Sub

End Class
