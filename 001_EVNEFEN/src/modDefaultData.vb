''' <summary>
''' Seeds the Classifications table with default lookup rows, one classification type at a time, and
''' reports whether an immunisation classification is still referenced by visible children.
''' CreateDefaultClassications passes a fixed list of types to CheckClassificationDefaults. For each
''' type, that method opens its own OleDb connection and loads that TypeID's rows into a DataSet
''' table. Only when none exist does it add a fixed set of rows and write them back, using an
''' adapter that gets its insert commands from an OleDbCommandBuilder. Database work reads
''' gblConnectionString, and seeded rows copy clsCentreDetails.CentreGUID, so both must hold their
''' values before any call.
''' </summary>
Module modDefaultData

    ''' <summary>
    ''' Seeds defaults for the 18 listed types in array order, calling CheckClassificationDefaults
    ''' once per type. Nine of them have a Case there: age groups, bank names, excursions,
    ''' immunisations, payment refunds, payments, religions, surcharges and waiting-list priorities.
    ''' The other nine reach the Select with no matching branch and return without touching the
    ''' database, so adding a type to this list seeds nothing until a Case is written for it.
    ''' ReasonsForSessionChanges has a Case but is absent from this list, so its rows appear only
    ''' when a caller passes it to CheckClassificationDefaults directly.
    ''' </summary>
    Public Sub CreateDefaultClassications()
        ' Each type is tried on its own, so an exception from one type does not stop the others.
        ' The first exception is raised to the caller once every type has been tried. A failed
        ' type is retried on the next call, because seeding is decided
        ' again from the row count.
        Dim firstError As Exception = Nothing
        ' The array literal is built on each call. Its order is the order in which types are
        ' seeded, and with the catch below it also decides which failure is reported. Each type
        ' gets its own connection and DataSet inside the callee, so a failure in one type leaves
        ' nothing open that the next type depends on.
        For Each ct As TypeOfClassification In {TypeOfClassification.AbsencesType,
                                                TypeOfClassification.AgeGroupType,
                                                TypeOfClassification.BankNameType,
                                                TypeOfClassification.BondRefundType,
                                                TypeOfClassification.BondType,
                                                TypeOfClassification.BookingCategoryType,
                                                TypeOfClassification.ClassType,
                                                TypeOfClassification.ExcursionType,
                                                TypeOfClassification.ImmunisationType,
                                                TypeOfClassification.PaymentRefundType,
                                                TypeOfClassification.PaymentType,
                                                TypeOfClassification.ReligionType,
                                                TypeOfClassification.BusRunType,
                                                TypeOfClassification.SubsidyType,
                                                TypeOfClassification.SuburbNamesType,
                                                TypeOfClassification.SurchargeCreditType,
                                                TypeOfClassification.SurchargeType,
                                                TypeOfClassification.WaitingListPriorityType}
            ' The Try wraps one type only. The catch below records a failure and lets the For Each
            ' continue with the next element of the array.
            Try
                ' Returns normally both when rows were added and when the type already had rows or
                ' has no Case. A normal return therefore does not mean anything was inserted;
                ' after a first successful run, a second run inserts nothing for any of the nine
                ' handled types.
                CheckClassificationDefaults(ct)
            Catch ex As Exception
                ' Only the earliest failure is kept, and exceptions from later types are caught
                ' and dropped. For example, if the third and the seventh types both fail, the
                ' caller receives the third one's exception and nothing records the seventh.
                If firstError Is Nothing Then firstError = ex
            End Try
        Next
        ' Throwing the stored object passes the same exception instance on, so the caller sees the
        ' type and message the failing type raised. Rows written for types that succeeded are
        ' already in the database by this point and are not undone.
        If firstError IsNot Nothing Then Throw firstError
    End Sub

    ''' <summary>
    ''' Ensures one classification type has its default rows. The decision is per TypeID and
    ''' all-or-nothing: when the type already has at least one row, nothing is added, even if that
    ''' row is not one of the defaults. When it has none, the full default set for that type is
    ''' inserted. Exceptions from opening, filling or updating propagate to the caller. The Using on
    ''' the connection still closes it on the way out.
    ''' </summary>
    Public Sub CheckClassificationDefaults(ct As TypeOfClassification)
        ' Dispatch is by enum value, and there is no Case Else. A type without its own branch ends
        ' the method at once, without opening a connection.
        Select Case ct
            Case TypeOfClassification.AgeGroupType
                ' Each Case builds its own connection inside a Using block. The connection is
                ' therefore closed and disposed when the Case ends, whether it ends normally or
                ' through an exception from Fill or Update.
                Using cn As New Data.OleDb.OleDbConnection
                    ' The connection string is read at this moment. A change to
                    ' gblConnectionString between types during one CreateDefaultClassications run
                    ' would affect only the later types.
                    cn.ConnectionString = gblConnectionString
                    ' Opening explicitly keeps one connection for both Fill and Update. If Open
                    ' throws, the Using disposes the connection and nothing is read or written for
                    ' this type.
                    cn.Open()
                    ' The DataSet is local to this Case and disposed when it ends, so the rows it
                    ' holds after Update are neither kept nor returned to the caller.
                    Using ds As New DataSet
                        ' Concatenating the enum with & inserts its numeric value as text, so only
                        ' rows whose TypeID equals that number are loaded. The table name given to
                        ' Fill is only a label inside the DataSet. The builder later derives its
                        ' INSERT from this SELECT, so the new rows go to Classifications.
                        ' Selecting every column is what gives the DataSet table the columns
                        ' assigned below.
                        Using da As New Data.OleDb.OleDbDataAdapter("Select * From Classifications Where TypeID = " & TypeOfClassification.AgeGroupType, cn)
                            ' Fill creates the AgeGroups table with the columns returned by the
                            ' query even when no rows match. NewRow below therefore yields a row
                            ' with Code, Name, TypeID, ClassificationsGuid and CentreGuid
                            ' available. If the query lacked one of those columns, the row indexer
                            ' would throw ArgumentException at the first assignment to it.
                            da.Fill(ds, "AgeGroups")
                            ' Seeding runs only when no age-group row exists at all. Once any row
                            ' of this type is present, including one entered by a user, the whole
                            ' block and the Update are skipped, so later runs neither add missing
                            ' defaults nor touch edited ones.
                            If ds.Tables("AgeGroups").Rows.Count = 0 Then
                                ' dc is reused for each new row and drs for each lookup. Both are
                                ' reassigned before every use, so no value carries over from one
                                ' code to the next.
                                Dim dc As DataRow
                                Dim drs As DataRow()
                                ' This block is entered only when the table started empty, so each
                                ' Select sees just the rows added earlier in the same block. Those
                                ' rows carry different codes, so every check here finds zero rows
                                ' and all eight age groups are added.
                                drs = ds.Tables("AgeGroups").Select("Code = '14'")
                                ' Select returns an array that is empty when no row matches, so a
                                ' Length of 0 is what lets the row be added.
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("AgeGroups").NewRow
                                    ' Codes are strings. Each one is the upper month of the range
                                    ' in its Name: for example, the code is 23 for the row named
                                    ' 15 Months - 23 Months. The next range starts one month
                                    ' later, as 24 follows 23.
                                    dc("Code") = "14"
                                    ' Name carries the range label and is written exactly as
                                    ' given, including the 00 prefix on this first range.
                                    dc("Name") = "00 Birth - 14 Months"
                                    dc("TypeID") = TypeOfClassification.AgeGroupType
                                    ' NewGuid().ToString() gives the 36-character hyphenated form,
                                    ' so the column receives text rather than a Guid value. Each
                                    ' call yields a new identifier, which keeps the eight rows
                                    ' distinct from each other and from rows seeded by any other
                                    ' run.
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    ' Every default row is stamped with the current
                                    ' clsCentreDetails.CentreGUID. That value must already hold
                                    ' the intended centre when seeding runs, because rows are
                                    ' written with whatever it holds at this moment.
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ' Rows.Add puts the row into the Added state, and Update later
                                    ' turns each Added row into one INSERT. A row created by
                                    ' NewRow but never added is ignored by Update.
                                    ds.Tables("AgeGroups").Rows.Add(dc)
                                End If
                                drs = ds.Tables("AgeGroups").Select("Code = '23'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("AgeGroups").NewRow
                                    dc("Code") = "23"
                                    dc("Name") = "15 Months - 23 Months"
                                    dc("TypeID") = TypeOfClassification.AgeGroupType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("AgeGroups").Rows.Add(dc)
                                End If
                                drs = ds.Tables("AgeGroups").Select("Code = '29'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("AgeGroups").NewRow
                                    dc("Code") = "29"
                                    dc("Name") = "24 Months - 29 Months"
                                    dc("TypeID") = TypeOfClassification.AgeGroupType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("AgeGroups").Rows.Add(dc)
                                End If
                                drs = ds.Tables("AgeGroups").Select("Code = '35'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("AgeGroups").NewRow
                                    dc("Code") = "35"
                                    dc("Name") = "30 Months - 35 Months"
                                    dc("TypeID") = TypeOfClassification.AgeGroupType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("AgeGroups").Rows.Add(dc)
                                End If
                                drs = ds.Tables("AgeGroups").Select("Code = '41'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("AgeGroups").NewRow
                                    dc("Code") = "41"
                                    dc("Name") = "36 Months - 41 Months"
                                    dc("TypeID") = TypeOfClassification.AgeGroupType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("AgeGroups").Rows.Add(dc)
                                End If
                                drs = ds.Tables("AgeGroups").Select("Code = '47'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("AgeGroups").NewRow
                                    dc("Code") = "47"
                                    dc("Name") = "42 Months - 47 Months"
                                    dc("TypeID") = TypeOfClassification.AgeGroupType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("AgeGroups").Rows.Add(dc)
                                End If
                                ' 56 closes the two-digit codes. The first range spans 15 months
                                ' (0 to 14) and the second 9 (15 to 23). Each range from 24-29 to
                                ' 42-47 spans 6 months, and 48 to 56 spans 9.
                                drs = ds.Tables("AgeGroups").Select("Code = '56'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("AgeGroups").NewRow
                                    dc("Code") = "56"
                                    dc("Name") = "48 Months - 56 Months"
                                    dc("TypeID") = TypeOfClassification.AgeGroupType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("AgeGroups").Rows.Add(dc)
                                End If
                                ' 999 is the catch-all code after the last range ending at 56
                                ' months. As text, the eight codes also sort in the same order as
                                ' their numbers: the others all have two digits, and none starts
                                ' with a digit above 5.
                                drs = ds.Tables("AgeGroups").Select("Code = '999'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("AgeGroups").NewRow
                                    dc("Code") = "999"
                                    dc("Name") = "Older"
                                    dc("TypeID") = TypeOfClassification.AgeGroupType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("AgeGroups").Rows.Add(dc)
                                End If

                                ' The builder attaches itself to the adapter and, during Update,
                                ' generates an INSERT for Classifications from the schema of the
                                ' SELECT above. It must exist before Update runs; without it the
                                ' adapter has no InsertCommand, and Update throws
                                ' InvalidOperationException on the added rows. The Using disposes
                                ' the builder once Update returns.
                                Using cbn As New OleDb.OleDbCommandBuilder(da)
                                    ' Update sends one INSERT per Added row over the still-open
                                    ' connection and accepts the changes afterwards. No
                                    ' transaction wraps the inserts. If one fails partway, the
                                    ' rows already inserted stay, and the next call finds a
                                    ' non-zero row count for this type and skips it, so the set
                                    ' stays incomplete.
                                    da.Update(ds, "AgeGroups")
                                End Using
                            End If
                        End Using
                    End Using
                End Using
            ' Payment methods get six default rows. The structure matches the age groups: one
            ' connection, one type's rows, seeding only when none exist, and a builder-driven
            ' Update inside the If. No Update is issued when payment rows already exist.
            Case TypeOfClassification.PaymentType
                Using cn As New Data.OleDb.OleDbConnection
                    cn.ConnectionString = gblConnectionString
                    cn.Open()
                    Using ds As New DataSet
                        ' The same SELECT shape as every Case, filtered to the payment TypeID.
                        ' Refund rows, which have their own TypeID, are not loaded here and do not
                        ' count toward the zero test.
                        Using da As New Data.OleDb.OleDbDataAdapter("Select * From Classifications Where TypeID = " & TypeOfClassification.PaymentType, cn)
                            da.Fill(ds, "PaymentTypes")
                            ' An existing row of this type, even one unrelated to the defaults,
                            ' blocks all six inserts.
                            If ds.Tables("PaymentTypes").Rows.Count = 0 Then
                                Dim dc As DataRow
                                Dim drs As DataRow()
                                drs = ds.Tables("PaymentTypes").Select("Code = 'CASH'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("PaymentTypes").NewRow
                                    ' CASH, CHQ, BTR, EZI, EFT and Bond are the six payment codes
                                    ' added, in that order.
                                    dc("Code") = "CASH"
                                    dc("Name") = "Cash Payment"
                                    dc("TypeID") = TypeOfClassification.PaymentType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("PaymentTypes").Rows.Add(dc)
                                End If
                                drs = ds.Tables("PaymentTypes").Select("Code = 'CHQ'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("PaymentTypes").NewRow
                                    dc("Code") = "CHQ"
                                    dc("Name") = "Cheque Payment"
                                    dc("TypeID") = TypeOfClassification.PaymentType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("PaymentTypes").Rows.Add(dc)
                                End If
                                drs = ds.Tables("PaymentTypes").Select("Code = 'BTR'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("PaymentTypes").NewRow
                                    dc("Code") = "BTR"
                                    dc("Name") = "Bank Transfer"
                                    dc("TypeID") = TypeOfClassification.PaymentType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("PaymentTypes").Rows.Add(dc)
                                End If
                                drs = ds.Tables("PaymentTypes").Select("Code = 'EZI'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("PaymentTypes").NewRow
                                    dc("Code") = "EZI"
                                    dc("Name") = "Ezidebit"
                                    dc("TypeID") = TypeOfClassification.PaymentType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("PaymentTypes").Rows.Add(dc)
                                End If
                                drs = ds.Tables("PaymentTypes").Select("Code = 'EFT'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("PaymentTypes").NewRow
                                    dc("Code") = "EFT"
                                    dc("Name") = "EFT POS"
                                    dc("TypeID") = TypeOfClassification.PaymentType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("PaymentTypes").Rows.Add(dc)
                                End If

                                ' Bond is the only mixed-case code in this list and is stored
                                ' exactly as written. DataTable.Select compares strings using the
                                ' table's CaseSensitive setting, which is false by default, so a
                                ' lookup on BOND would match this row within the DataSet as well.
                                drs = ds.Tables("PaymentTypes").Select("Code = 'Bond'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("PaymentTypes").NewRow
                                    dc("Code") = "Bond"
                                    dc("Name") = "Transferred from Bond"
                                    dc("TypeID") = TypeOfClassification.PaymentType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("PaymentTypes").Rows.Add(dc)
                                End If

                                ' Created only after all six rows are added, and only when seeding
                                ' was needed. It supplies the INSERT that Update sends for each of
                                ' the six rows.
                                Using cbn As New OleDb.OleDbCommandBuilder(da)
                                    da.Update(ds, "PaymentTypes")
                                End Using
                            End If
                        End Using
                    End Using
                End Using
            ' Refunds reuse the codes CASH, CHQ, BTR and EFT from the payment types, with
            ' different names. They do not clash here because each Case loads and checks only rows
            ' of its own TypeID, so the code checks in this method compare codes within one type
            ' only.
            Case TypeOfClassification.PaymentRefundType
                Using cn As New Data.OleDb.OleDbConnection
                    cn.ConnectionString = gblConnectionString
                    cn.Open()
                    Using ds As New DataSet
                        Using da As New Data.OleDb.OleDbDataAdapter("Select * From Classifications Where TypeID = " & TypeOfClassification.PaymentRefundType, cn)
                            ' Only rows of the refund TypeID are loaded, so payment rows with the
                            ' same codes stay out of this table and out of the zero test.
                            da.Fill(ds, "PaymentRefundTypes")
                            If ds.Tables("PaymentRefundTypes").Rows.Count = 0 Then
                                Dim dc As DataRow
                                Dim drs As DataRow()
                                ' The four refund codes are added in the order CASH, CHQ, BTR,
                                ' EFT. EZI and Bond from the payment list have no refund
                                ' counterpart here.
                                drs = ds.Tables("PaymentRefundTypes").Select("Code = 'CASH'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("PaymentRefundTypes").NewRow
                                    dc("Code") = "CASH"
                                    dc("Name") = "Cash Refund"
                                    dc("TypeID") = TypeOfClassification.PaymentRefundType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("PaymentRefundTypes").Rows.Add(dc)
                                End If
                                drs = ds.Tables("PaymentRefundTypes").Select("Code = 'CHQ'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("PaymentRefundTypes").NewRow
                                    dc("Code") = "CHQ"
                                    dc("Name") = "Cheque Refund"
                                    dc("TypeID") = TypeOfClassification.PaymentRefundType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("PaymentRefundTypes").Rows.Add(dc)
                                End If
                                drs = ds.Tables("PaymentRefundTypes").Select("Code = 'BTR'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("PaymentRefundTypes").NewRow
                                    dc("Code") = "BTR"
                                    dc("Name") = "Bank Transfer (Refund)"
                                    dc("TypeID") = TypeOfClassification.PaymentRefundType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("PaymentRefundTypes").Rows.Add(dc)
                                End If
                                drs = ds.Tables("PaymentRefundTypes").Select("Code = 'EFT'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("PaymentRefundTypes").NewRow
                                    dc("Code") = "EFT"
                                    dc("Name") = "EFT POS (Refund)"
                                    dc("TypeID") = TypeOfClassification.PaymentRefundType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("PaymentRefundTypes").Rows.Add(dc)
                                End If

                                ' As with the other seeding blocks, the builder and Update sit
                                ' inside the row-count test, so nothing is sent when refund types
                                ' already exist.
                                Using cbn As New OleDb.OleDbCommandBuilder(da)
                                    da.Update(ds, "PaymentRefundTypes")
                                End Using
                            End If
                        End Using
                    End Using
                End Using
            ' Surcharges get a single default row. Its columns are assigned in a different order
            ' from the other blocks. The order does not matter, because the row is only checked
            ' and stored when Rows.Add runs after all five columns are set.
            Case TypeOfClassification.SurchargeType
                Using cn As New Data.OleDb.OleDbConnection
                    cn.ConnectionString = gblConnectionString
                    cn.Open()
                    Using ds As New DataSet
                        Using da As New Data.OleDb.OleDbDataAdapter("Select * From Classifications Where TypeID = " & TypeOfClassification.SurchargeType, cn)
                            da.Fill(ds, "SurchargeTypes")
                            If ds.Tables("SurchargeTypes").Rows.Count = 0 Then
                                Dim dc As DataRow
                                Dim drs As DataRow()
                                drs = ds.Tables("SurchargeTypes").Select("Code = 'BF'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("SurchargeTypes").NewRow
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    dc("Code") = "BF"
                                    dc("Name") = "Bank Fee"
                                    dc("TypeID") = TypeOfClassification.SurchargeType
                                    ds.Tables("SurchargeTypes").Rows.Add(dc)
                                End If
                                ' With a single added row, Update sends exactly one INSERT.
                                Using cbn As New OleDb.OleDbCommandBuilder(da)
                                    da.Update(ds, "SurchargeTypes")
                                End Using
                            End If
                        End Using
                    End Using
                End Using
            ' Bank names get nine default rows. Unlike most blocks, the builder and Update below
            ' sit outside the row-count test, so they run on every call. When the type already had
            ' rows, nothing was added, and Update finds no changed rows and sends no commands.
            Case TypeOfClassification.BankNameType
                Using cn As New Data.OleDb.OleDbConnection
                    cn.ConnectionString = gblConnectionString
                    cn.Open()
                    Using ds As New DataSet
                        Using da As New Data.OleDb.OleDbDataAdapter("Select * From Classifications Where TypeID = " & TypeOfClassification.BankNameType, cn)
                            ' Fill names the DataSet table Banks, and the later Update on ds must
                            ' use the same name. With a different name, Update would throw because
                            ' no table of that name exists in the DataSet.
                            da.Fill(ds, "Banks")
                            If ds.Tables("Banks").Rows.Count = 0 Then
                                Dim dc As DataRow
                                Dim drs As DataRow()
                                ' Nine bank rows are added, each under a short upper-case code.
                                drs = ds.Tables("Banks").Select("Code = 'ANZ'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Banks").NewRow
                                    dc("Code") = "ANZ"
                                    dc("Name") = "ANZ Bank"
                                    dc("TypeID") = TypeOfClassification.BankNameType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Banks").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Banks").Select("Code = 'CBA'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Banks").NewRow
                                    dc("Code") = "CBA"
                                    dc("Name") = "Commonwealth Bank"
                                    dc("TypeID") = TypeOfClassification.BankNameType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Banks").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Banks").Select("Code = 'NAB'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Banks").NewRow
                                    dc("Code") = "NAB"
                                    dc("Name") = "National Australia Bank"
                                    dc("TypeID") = TypeOfClassification.BankNameType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Banks").Rows.Add(dc)
                                End If


                                drs = ds.Tables("Banks").Select("Code = 'WP'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Banks").NewRow
                                    dc("Code") = "WP"
                                    dc("Name") = "WestPac Bank"
                                    dc("TypeID") = TypeOfClassification.BankNameType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Banks").Rows.Add(dc)
                                End If


                                drs = ds.Tables("Banks").Select("Code = 'Met'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Banks").NewRow
                                    dc("Code") = "MET"
                                    dc("Name") = "Metway Bank"
                                    dc("TypeID") = TypeOfClassification.BankNameType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Banks").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Banks").Select("Code = 'BEN'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Banks").NewRow
                                    dc("Code") = "BEN"
                                    dc("Name") = "Bendigo Bank"
                                    dc("TypeID") = TypeOfClassification.BankNameType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Banks").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Banks").Select("Code = 'HRT'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Banks").NewRow
                                    dc("Code") = "HRT"
                                    dc("Name") = "Heritage Bank"
                                    dc("TypeID") = TypeOfClassification.BankNameType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Banks").Rows.Add(dc)
                                End If

                                drs = ds.Tables("Banks").Select("Code = 'BWT'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Banks").NewRow
                                    dc("Code") = "BWT"
                                    dc("Name") = "Bankwest"
                                    dc("TypeID") = TypeOfClassification.BankNameType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Banks").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Banks").Select("Code = 'STG'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Banks").NewRow
                                    dc("Code") = "STG"
                                    dc("Name") = "ST George"
                                    dc("TypeID") = TypeOfClassification.BankNameType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Banks").Rows.Add(dc)
                                End If

                            End If
                            ' Reached whether or not rows were added. A new builder is created and
                            ' disposed on each call, and Update returns 0 when the table holds
                            ' only the unchanged rows that Fill loaded.
                            Using cbn As New OleDb.OleDbCommandBuilder(da)
                                da.Update(ds, "Banks")
                            End Using
                        End Using
                    End Using
                End Using
            ' Immunisations follow a different pattern from the other blocks. The adapter and
            ' builder are plain locals rather than Using blocks, the connection is closed straight
            ' after Fill, and the 42 rows are added without per-code checks. Like the others, it
            ' writes only when no immunisation row exists.
            Case TypeOfClassification.ImmunisationType
                Using cn As New Data.OleDb.OleDbConnection
                    cn.ConnectionString = gblConnectionString
                    cn.Open()
                    Using ds As New DataSet
                        Dim da As New OleDb.OleDbDataAdapter("Select * From Classifications where TypeID =  " & TypeOfClassification.ImmunisationType, cn)
                        ' Fill leaves the connection open because it was already open before the
                        ' call. The table is named Class in the DataSet, and Update below refers
                        ' to it by that name.
                        da.Fill(ds, "Class")
                        ' Closing here is possible because the data is now held in the DataSet.
                        ' When Update runs below, the adapter finds the connection closed, opens
                        ' it for the inserts and closes it again; the Using on cn still disposes
                        ' it at the end.
                        cn.Close()
                        ' The builder is created before the row-count test, so it is attached to
                        ' the adapter whether or not rows are added. It supplies the InsertCommand
                        ' that Update below needs.
                        Dim cbn As New OleDb.OleDbCommandBuilder(da)
                        ' With no per-code Select checks, entering this block means all 42 default
                        ' immunisation rows are added. They fall into the groups M00, M02, M04,
                        ' M06, M12, M18 and Y4, holding 1, 8, 8, 8, 6, 4 and 7 rows respectively.
                        If ds.Tables("Class").Rows.Count = 0 Then
                            ' tbl is only a shorter name for the Class table, so rows added
                            ' through it land in the same table that Update writes.
                            Dim tbl As DataTable = ds.Tables("Class")
                            Dim rw As DataRow

                            rw = tbl.NewRow
                            ' Codes combine a group prefix with a position inside the group, and
                            ' M00-0 is the only M00 row. Names repeat across groups: Diphtheria,
                            ' for example, appears under M02, M04, M06 and Y4. So Code, not Name,
                            ' is what tells these rows apart.
                            rw("Code") = "M00-0"
                            rw("Name") = "Hepatitis B"
                            ' Text1 holds the group's number as a string. For M codes it is the
                            ' digits after M without the leading zero, so M02-3 gets 2 and M12-0
                            ' gets 12; the Y4 rows below use 48.
                            rw("Text1") = "0"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M02-0"
                            rw("Name") = "Diphtheria"
                            rw("Text1") = "2"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M02-1"
                            rw("Name") = "Tetanus"
                            rw("Text1") = "2"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M02-2"
                            rw("Name") = "Pertussis"
                            rw("Text1") = "2"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M02-3"
                            rw("Name") = "Polio"
                            rw("Text1") = "2"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M02-4"
                            rw("Name") = "Hib"
                            rw("Text1") = "2"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            ' Hepatitis B appears under M00 and again here under M02. Both rows
                            ' are stored because they carry different codes and Text1 values.
                            rw = tbl.NewRow
                            rw("Code") = "M02-5"
                            rw("Name") = "Hepatitis B"
                            rw("Text1") = "2"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M02-6"
                            rw("Name") = "Pneumococcal"
                            rw("Text1") = "2"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M02-7"
                            rw("Name") = "Rotavirus"
                            rw("Text1") = "2"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)


                            rw = tbl.NewRow
                            rw("Code") = "M04-0"
                            rw("Name") = "Diphtheria"
                            rw("Text1") = "4"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M04-1"
                            rw("Name") = "Tetanus"
                            rw("Text1") = "4"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M04-2"
                            rw("Name") = "Pertussis"
                            rw("Text1") = "4"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M04-3"
                            rw("Name") = "Polio"
                            rw("Text1") = "4"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M04-4"
                            rw("Name") = "Hib"
                            rw("Text1") = "4"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M04-5"
                            rw("Name") = "Hepatitis B"
                            rw("Text1") = "4"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M04-6"
                            rw("Name") = "Pneumococcal"
                            rw("Text1") = "4"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M04-7"
                            rw("Name") = "Rotavirus"
                            rw("Text1") = "4"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M06-0"
                            rw("Name") = "Diphtheria"
                            rw("Text1") = "6"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M06-1"
                            rw("Name") = "Tetanus"
                            rw("Text1") = "6"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M06-2"
                            rw("Name") = "Pertussis"
                            rw("Text1") = "6"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M06-3"
                            rw("Name") = "Polio"
                            rw("Text1") = "6"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M06-4"
                            rw("Name") = "Hib"
                            rw("Text1") = "6"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            ' This Name points to the 12 month group, and the Name of M12-4 points
                            ' back to 6 months. Each is a separate row with its own code, so both
                            ' are stored.
                            rw = tbl.NewRow
                            rw("Code") = "M06-5"
                            rw("Name") = "Hepatitis B (or at 12Months)"
                            rw("Text1") = "6"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M06-6"
                            rw("Name") = "Pneumococcal"
                            rw("Text1") = "6"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M06-7"
                            rw("Name") = "Rotavirus"
                            rw("Text1") = "6"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)


                            ' The M12 group brings in Measles, Mumps, Rubella and Meningococcal C,
                            ' and has six rows instead of eight.
                            rw = tbl.NewRow
                            rw("Code") = "M12-0"
                            rw("Name") = "Measles"
                            rw("Text1") = "12"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M12-1"
                            rw("Name") = "Mumps"
                            rw("Text1") = "12"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M12-2"
                            rw("Name") = "Rubella"
                            rw("Text1") = "12"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M12-3"
                            rw("Name") = "Hib"
                            rw("Text1") = "12"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M12-4"
                            rw("Name") = "Hepatitis B (or at 6Months)"
                            rw("Text1") = "12"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M12-5"
                            rw("Name") = "Meningococcal C"
                            rw("Text1") = "12"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            ' M18 has four rows, ending with Varicella, which appears in no other
                            ' group.
                            rw = tbl.NewRow
                            rw("Code") = "M18-0"
                            rw("Name") = "Measles"
                            rw("Text1") = "18"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M18-1"
                            rw("Name") = "Mumps"
                            rw("Text1") = "18"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M18-2"
                            rw("Name") = "Rubella"
                            rw("Text1") = "18"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "M18-3"
                            rw("Name") = "Varicella"
                            rw("Text1") = "18"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)


                            rw = tbl.NewRow
                            ' The Y4 group switches the prefix from M to Y and sets Text1 to 48,
                            ' not 4. Its seven rows use Y4-0 to Y4-6.
                            rw("Code") = "Y4-0"
                            rw("Name") = "Diphtheria"
                            rw("Text1") = "48"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "Y4-1"
                            rw("Name") = "Tetanus"
                            rw("Text1") = "48"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "Y4-2"
                            rw("Name") = "Pertussis"
                            rw("Text1") = "48"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "Y4-3"
                            rw("Name") = "Polio"
                            rw("Text1") = "48"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "Y4-4"
                            rw("Name") = "Measles"
                            rw("Text1") = "48"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "Y4-5"
                            rw("Name") = "Mumps"
                            rw("Text1") = "48"
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            tbl.Rows.Add(rw)

                            rw = tbl.NewRow
                            rw("Code") = "Y4-6"
                            rw("Name") = "Rubella"
                            rw("Text1") = "48"
                            ' This last row sets TypeID after the two Guid columns instead of
                            ' before. The order of assignments does not matter because all columns
                            ' are filled before Rows.Add.
                            rw("ClassificationsGuid") = Guid.NewGuid().ToString()
                            rw("CentreGuid") = clsCentreDetails.CentreGUID
                            rw("TypeID") = TypeOfClassification.ImmunisationType
                            tbl.Rows.Add(rw)

                            ' Update relies on the builder created above to supply the INSERT. It
                            ' opens the closed connection, sends 42 inserts and closes it again.
                            ' If one insert fails, earlier ones stay written, and the next call
                            ' sees a non-zero count for this type, so the remaining rows are not
                            ' added later.
                            da.Update(ds, "Class")

                        End If
                    End Using
                End Using
            ' Religions get fifteen default rows, built and written with the same per-code pattern
            ' as the age groups.
            Case TypeOfClassification.ReligionType
                Using cn As New Data.OleDb.OleDbConnection
                    cn.ConnectionString = gblConnectionString
                    cn.Open()
                    Using ds As New DataSet
                        Using da As New Data.OleDb.OleDbDataAdapter("Select * From Classifications Where TypeID = " & TypeOfClassification.ReligionType, cn)
                            da.Fill(ds, "Religions")
                            ' Having zero religion rows is the only state in which any of the
                            ' fifteen codes are written.
                            If ds.Tables("Religions").Rows.Count = 0 Then
                                Dim dc As DataRow
                                Dim drs As DataRow()
                                drs = ds.Tables("Religions").Select("Code = 'ANG'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "ANG"
                                    dc("Name") = "Anglican"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Religions").Select("Code = 'BAP'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "BAP"
                                    dc("Name") = "Baptist"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Religions").Select("Code = 'BUD'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "BUD"
                                    dc("Name") = "Buddhist"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Religions").Select("Code = 'COE'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "COE"
                                    dc("Name") = "Church Of England"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Religions").Select("Code = 'CAT'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "CAT"
                                    dc("Name") = "Catholic"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Religions").Select("Code = 'CHR'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "CHR"
                                    dc("Name") = "Christain"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Religions").Select("Code = 'ORT'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "ORT"
                                    ' The trailing space in this Name is stored as written, so an
                                    ' exact comparison of Name against the word without the space
                                    ' does not match this row.
                                    dc("Name") = "Orthodox "
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Religions").Select("Code = 'HIN'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "HIN"
                                    dc("Name") = "Hindu"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Religions").Select("Code = 'ISL'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "ISL"
                                    dc("Name") = "Islamic"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Religions").Select("Code = 'MUS'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "MUS"
                                    dc("Name") = "Muslim"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If

                                drs = ds.Tables("Religions").Select("Code = 'JEW'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "JEW"
                                    dc("Name") = "Jewish"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If

                                drs = ds.Tables("Religions").Select("Code = 'UNT'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "UNT"
                                    dc("Name") = "Uniting Church"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If

                                drs = ds.Tables("Religions").Select("Code = 'PRS'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "PRS"
                                    dc("Name") = "Presbyterian"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If

                                drs = ds.Tables("Religions").Select("Code = 'LUT'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "LUT"
                                    dc("Name") = "Lutheran"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If

                                drs = ds.Tables("Religions").Select("Code = 'PEN'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Religions").NewRow
                                    dc("Code") = "PEN"
                                    dc("Name") = "Pentecostal"
                                    dc("TypeID") = TypeOfClassification.ReligionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Religions").Rows.Add(dc)
                                End If
                                ' Runs only when the table was empty, so existing religion rows
                                ' are not rewritten by this method.
                                Using cbn As New OleDb.OleDbCommandBuilder(da)
                                    da.Update(ds, "Religions")
                                End Using
                            End If
                        End Using
                    End Using
                End Using
            ' Waiting-list priorities get fifteen default rows: CRK and WTS on their own, six CRK
            ' codes with suffixes, six WTS codes with the same suffixes (ATS, DA, INC, NonEng,
            ' SIF, SP), and zOTHER.
            Case TypeOfClassification.WaitingListPriorityType

                Using cn As New Data.OleDb.OleDbConnection
                    cn.ConnectionString = gblConnectionString
                    cn.Open()
                    Using ds As New DataSet
                        Using da As New Data.OleDb.OleDbDataAdapter("Select * From Classifications Where TypeID = " & TypeOfClassification.WaitingListPriorityType, cn)
                            da.Fill(ds, "WaitingList")
                            If ds.Tables("WaitingList").Rows.Count = 0 Then
                                Dim dc As DataRow
                                Dim drs As DataRow()

                                ' The plain CRK row is added before its six suffixed variants. The
                                ' order affects only the order of the INSERTs that Update sends.
                                drs = ds.Tables("WaitingList").Select("Code = 'CRK'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "CRK"
                                    dc("Name") = "Child at Risk"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If
                                ' Each suffixed code begins with its parent code, so a prefix
                                ' match on CRK within this type finds the plain CRK row and its
                                ' six variants together.
                                drs = ds.Tables("WaitingList").Select("Code = 'CRK-ATS'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "CRK-ATS"
                                    dc("Name") = "CRK - Aboriginal and Torres Strait Islander"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If

                                drs = ds.Tables("WaitingList").Select("Code = 'CRK-DA'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "CRK-DA"
                                    dc("Name") = "CRK - Family Includes a Disabled Person"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If

                                drs = ds.Tables("WaitingList").Select("Code = 'CRK-INC'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "CRK-INC"
                                    dc("Name") = "CRK - Income Lower than Threshold"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If

                                drs = ds.Tables("WaitingList").Select("Code = 'CRK-NonEng'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "CRK-NonEng"
                                    dc("Name") = "CRK - Non-English Speaking Family"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If

                                drs = ds.Tables("WaitingList").Select("Code = 'CRK-SP'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "CRK-SP"
                                    dc("Name") = "CRK - Single Parent Family"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If

                                drs = ds.Tables("WaitingList").Select("Code = 'CRK-SIF'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "CRK-SIF"
                                    dc("Name") = "CRK-Socially Isolated Family"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If

                                ' WTS opens the second family of codes. It is followed by its six
                                ' variants, which use the same suffixes as the CRK family.
                                drs = ds.Tables("WaitingList").Select("Code = 'WTS'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "WTS"
                                    dc("Name") = "Parent Working, Training or Studing"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If
                                drs = ds.Tables("WaitingList").Select("Code = 'WTS-ATS'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "WTS-ATS"
                                    dc("Name") = "WTS Aboriginal and Torres Strait Islander"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If
                                drs = ds.Tables("WaitingList").Select("Code = 'WTS-DA'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "WTS-DA"
                                    dc("Name") = "WTS Family Includes a Disabled Person"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If
                                drs = ds.Tables("WaitingList").Select("Code = 'WTS-INC'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "WTS-INC"
                                    dc("Name") = "WTS Income Lower then Threshold"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If
                                drs = ds.Tables("WaitingList").Select("Code = 'WTS-NonEng'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "WTS-NonEng"
                                    dc("Name") = "WTS Non-English Speaking Family"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If
                                drs = ds.Tables("WaitingList").Select("Code = 'WTS-SIF'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "WTS-SIF"
                                    dc("Name") = "WTS Socially Isolated Family"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If
                                drs = ds.Tables("WaitingList").Select("Code = 'WTS-SP'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "WTS-SP"
                                    dc("Name") = "WTS Single Parent Family"
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If
                                ' The lower-case z places this code after every CRK and WTS code
                                ' in any alphabetical ordering of Code, case-sensitive or not,
                                ' since z follows both C and W. Its Name, like the Orthodox
                                ' religion row, keeps a trailing space.
                                drs = ds.Tables("WaitingList").Select("Code = 'zOTHER'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("WaitingList").NewRow
                                    dc("Code") = "zOTHER"
                                    dc("Name") = "Other "
                                    dc("TypeID") = TypeOfClassification.WaitingListPriorityType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("WaitingList").Rows.Add(dc)
                                End If
                                ' Runs only inside the zero-count test, so an existing
                                ' waiting-list table is left untouched.
                                Using cbn As New OleDb.OleDbCommandBuilder(da)
                                    da.Update(ds, "WaitingList")
                                End Using
                            End If
                        End Using
                    End Using
                End Using
            ' Excursions get two default rows, MOV then BOWL. As in the bank case, the builder and
            ' Update stand outside the row-count test and run on every call, sending nothing when
            ' the type already had rows.
            Case TypeOfClassification.ExcursionType

                Using cn As New Data.OleDb.OleDbConnection
                    cn.ConnectionString = gblConnectionString
                    cn.Open()
                    Using ds As New DataSet
                        Using da As New Data.OleDb.OleDbDataAdapter("Select * From Classifications Where TypeID = " & TypeOfClassification.ExcursionType, cn)
                            ' The Excursions table name links this Fill to the Update after the
                            ' If, which names the same DataSet table.
                            da.Fill(ds, "Excursions")
                            ' When excursion rows exist, this test fails and control goes straight
                            ' to the builder and Update below, which then have nothing to send.
                            If ds.Tables("Excursions").Rows.Count = 0 Then
                                Dim dc As DataRow
                                Dim drs As DataRow()
                                drs = ds.Tables("Excursions").Select("Code = 'MOV'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Excursions").NewRow
                                    dc("Code") = "MOV"
                                    dc("Name") = "Movies"
                                    dc("TypeID") = TypeOfClassification.ExcursionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Excursions").Rows.Add(dc)
                                End If
                                drs = ds.Tables("Excursions").Select("Code = 'BOWL'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("Excursions").NewRow
                                    dc("Code") = "BOWL"
                                    dc("Name") = "Bowling"
                                    dc("TypeID") = TypeOfClassification.ExcursionType
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("Excursions").Rows.Add(dc)
                                End If
                            End If
                            Using cbn As New OleDb.OleDbCommandBuilder(da)
                                da.Update(ds, "Excursions")
                            End Using
                        End Using
                    End Using
                End Using
            ' Session-change reasons get three default rows that, unlike the other types, also
            ' fill the Comments column. This type is not in the list walked by
            ' CreateDefaultClassications, so these rows appear only when a caller passes
            ' ReasonsForSessionChanges here directly.
            Case TypeOfClassification.ReasonsForSessionChanges
                Using cn As New Data.OleDb.OleDbConnection
                    cn.ConnectionString = gblConnectionString
                    cn.Open()
                    Using ds As New DataSet
                        Using da As New Data.OleDb.OleDbDataAdapter("Select * From Classifications Where TypeID = " & TypeOfClassification.ReasonsForSessionChanges, cn)
                            ' The SessionChanges table name ties this Fill to the Update after the
                            ' If.
                            da.Fill(ds, "SessionChanges")
                            ' When reasons already exist, control skips to the Update after the
                            ' If, which finds no added rows and sends nothing.
                            If ds.Tables("SessionChanges").Rows.Count = 0 Then
                                Dim dc As DataRow
                                Dim drs As DataRow()
                                drs = ds.Tables("SessionChanges").Select("Code = 'Staff-1'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("SessionChanges").NewRow
                                    ' Codes combine a topic with a sequence number: Staff-1 and
                                    ' Staff-2 share a topic, and Internet-1 starts another.
                                    dc("Code") = "Staff-1"
                                    dc("Name") = "Staff Away"
                                    dc("ClassificationsGUID") = Guid.NewGuid()
                                    ' Comments must come back as a column from the SELECT, because
                                    ' the DataSet table only has the columns the query returned.
                                    ' Otherwise this assignment throws ArgumentException and the
                                    ' Case ends before Update.
                                    dc("Comments") = "Administration staff away due to illness."
                                    dc("TypeID") = TypeOfClassification.ReasonsForSessionChanges
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("SessionChanges").Rows.Add(dc)

                                End If
                                drs = ds.Tables("SessionChanges").Select("Code = 'Staff-2'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("SessionChanges").NewRow
                                    dc("Code") = "Staff-2"
                                    dc("Name") = "Staff Error"
                                    dc("ClassificationsGUID") = Guid.NewGuid()
                                    dc("Comments") = "Communication breakdown as result of job sharing."
                                    dc("TypeID") = TypeOfClassification.ReasonsForSessionChanges
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("SessionChanges").Rows.Add(dc)

                                End If
                                drs = ds.Tables("SessionChanges").Select("Code = 'Internet-1'")
                                If IsNothing(drs) Or drs.Length = 0 Then
                                    dc = ds.Tables("SessionChanges").NewRow
                                    dc("Code") = "Internet-1"
                                    dc("Name") = "Internet Problems"
                                    dc("ClassificationsGUID") = Guid.NewGuid()
                                    dc("Comments") = "Phone company unable to restore internet connection "
                                    dc("TypeID") = TypeOfClassification.ReasonsForSessionChanges
                                    dc("ClassificationsGuid") = Guid.NewGuid().ToString()
                                    dc("CentreGuid") = clsCentreDetails.CentreGUID
                                    ds.Tables("SessionChanges").Rows.Add(dc)

                                End If
                            End If
                            ' The same placement as in the bank and excursion cases: it runs on
                            ' every call, and with no added rows it sends no commands.
                            Using cbn As New OleDb.OleDbCommandBuilder(da)
                                da.Update(ds, "SessionChanges")
                            End Using
                        End Using
                    End Using
                End Using
        End Select
    End Sub

    ''' <summary>
    ''' Returns a message naming children whose immunisation records still use the classification in
    ''' dr, or an empty string when none do. Only ImmunisationType is checked. Every other type,
    ''' listed below or not, returns an empty string, so an empty result does not show that a
    ''' classification of another type is unused.
    ''' </summary>
    Public Function ClassificationInUse(ct As TypeOfClassification, dr As DataRow) As String
        Dim msg As String = ""

        Select Case ct
            ' Only immunisation classifications are checked against stored records. The match is
            ' through Child_Immunisations.ClassificationID, which is compared with the numeric ID
            ' of the classification row rather than with its Guid.
            Case TypeOfClassification.ImmunisationType
                ' The ID is read before any database work. A row whose ID is DBNull makes CType
                ' throw InvalidCastException, and a non-numeric value fails the same way.
                Dim ClassificationID As Long = CType(dr("ID"), Long)
                ' A connection is opened only for the immunisation check; no other type opens one
                ' here.
                Using cn As New Data.OleDb.OleDbConnection
                    cn.ConnectionString = gblConnectionString
                    cn.Open()
                    Using ds As New DataSet
                        ' The query joins each immunisation record to its child through ChildGuid
                        ' and ChildrenGuid. It keeps only children whose Visible flag equals the
                        ' value spliced in from GetBool(True), and matches the classification by
                        ' its numeric ID. ChildFullName is built in SQL as surname, a space, then
                        ' first name, so surname A and first name B give A B. A child with two
                        ' records for this classification appears twice.
                        Dim sSql As String = " Select  Child_Immunisations.ID, " _
                                            & "[Surname] & ' ' & [Firstname] AS ChildFullName  FROM " _
                                            & "Child_Immunisations INNER JOIN Children ON Child_Immunisations.ChildGuid = Children.ChildrenGuid " _
                                            & " Where Children.Visible = " & Vars.gblDBConnector.GetBool(True) _
                                            & " and Child_Immunisations.ClassificationID = " & ClassificationID
                        Dim da As New Data.OleDb.OleDbDataAdapter(sSql, cn)
                        da.Fill(ds, "SelectedClassification")
                        ' Closing after Fill is enough because the names are already in the
                        ' DataSet; the Using on cn still disposes the connection.
                        cn.Close()
                        ' A count of zero leaves msg empty, which is how the caller learns that no
                        ' visible child uses this classification.
                        If ds.Tables("SelectedClassification").Rows.Count > 0 Then
                            Dim i As Integer = 0
                            ' The message starts with a fixed sentence, and one name per line
                            ' follows, each ended by vbNewLine.
                            msg = "This Immunisation category is still being used for " & vbNewLine
                            ' The loop reuses the parameter dr as its variable. Because dr is
                            ' passed ByVal, only this method's copy of the reference changes, and
                            ' its ID has already been read above.
                            For Each dr In ds.Tables("SelectedClassification").Rows
                                ' ToString turns a DBNull ChildFullName into an empty string,
                                ' which adds a blank line to the message.
                                msg &= dr("ChildFullName").ToString & vbNewLine
                                i = i + 1
                                ' i counts the names already added, and the exit test runs after
                                ' the increment, so at most 11 names are listed. After the
                                ' eleventh name, i is 11, which is greater than 10. Further
                                ' matching records are left out of the message without any note.
                                If i > 10 Then
                                    Exit For
                                End If
                            Next
                        End If
                    End Using
                End Using
            ' These Cases have no body. For these types, as for any type not named here, the
            ' function returns the empty message without querying anything.
            Case TypeOfClassification.PaymentType
            Case TypeOfClassification.BookingCategoryType
            Case TypeOfClassification.SubsidyType
            Case TypeOfClassification.BankNameType
            Case TypeOfClassification.AbsencesType
            Case TypeOfClassification.SchoolsType
            Case TypeOfClassification.WaitingListPriorityType
            Case TypeOfClassification.ExcursionType
            Case TypeOfClassification.SurchargeCreditType
            Case TypeOfClassification.PaymentRefundType
            Case TypeOfClassification.SuburbNamesType


        End Select
        ' An empty string means no use was found or the type has no check. A non-empty string
        ' holds the header plus up to 11 names.
        Return msg
    End Function


End Module
