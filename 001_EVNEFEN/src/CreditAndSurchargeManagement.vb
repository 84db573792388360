' Checks whether a child already has an entry-type-2 transaction on a given date, and inserts
' surcharge rows into AccountTransactions. The two checks run the same count query and differ only
' in their parameter name. AddSurchargeRecord does not call either check, so a caller that needs
' one must call it first. The checks build SQL text with quotes in the guid doubled, while the
' insert binds every value as a parameter.
Option Strict On
Imports System.Data.OleDb
Public MustInherit Class CreditAndSurchargeManagement
    ''' <summary>
    ''' Returns True when at least one row matches: the count from GetSQLValue passes through
    ''' NumCheck and is compared with zero. The date is written as a #yyyy-MM-dd# literal, so a row
    ''' matches only when its TransDate equals that literal.
    ''' </summary>
    Public Shared Function CanAddSurchargeWithCCSEligibility(childGuid As String, surchargeDate As Date) As Boolean

        Return (NumCheck(
            gblDBConnector.GetSQLValue(
                 String.Format(
                    "Select Count(*) From AccountTransactions " &
                    "Where EntryType = 2 And ChildGuid = '{0}' And TransDate = #{1:yyyy-MM-dd}#",
                    Replace(childGuid, "'", "''"), surchargeDate)
            )) > 0)
    End Function

    ''' <summary>
    ''' Runs the same query as CanAddSurchargeWithCCSEligibility, so both give the same answer for
    ''' the same child and date.
    ''' </summary>
    Public Shared Function CanAddCreditWithCCSEligibility(childGuid As String, creditDate As Date) As Boolean

        Return (NumCheck(
            gblDBConnector.GetSQLValue(
                 String.Format(
                    "Select Count(*) From AccountTransactions " &
                    "Where EntryType = 2 And ChildGuid = '{0}' And TransDate = #{1:yyyy-MM-dd}#",
                    Replace(childGuid, "'", "''"), creditDate)
            )) > 0)
    End Function

    ''' <summary>
    ''' Adds a new entry to the transactions system for a surcharge in fee
    ''' </summary>
    ''' <param name="item">The Surcharge item</param>
    Public Shared Sub AddSurchargeRecord(item As SurchargeItem)

        Dim sql = "Insert Into AccountTransactions (
                            AccountTransactionsGuid, ChildGuid, FamilyGuid,
                            CentreGuid, YearWeek, TransDate, EntryType, Amount, Description,
                            FeeGenerated, EntryGuid, Comments)
                            Values
                            (@AccountTransactionsGuid, @ChildGuid, @FamilyGuid, @CentreGuid, @YearWeek, @TransDate,
                                @EntryType, @Amount, @Description, @FeeGenerated, @EntryGuid, @Comments)"

        Dim yearWeek = clsYearWeekDates.GetYWFromDate(item.TransDate)
        Const SURCHARGE_TYPE = 6

        Dim conn As New OleDbConnection(gblDBConnector.GetConnectionString())
        Dim command As OleDbCommand = conn.CreateCommand()

        command.CommandText = sql


        ' OleDb binds parameters by position, not by name, so the order of these calls must match
        ' the placeholder order in the Values list.
        With command.Parameters
            .AddWithValue("@AccountTransactionsGuid", Guid.NewGuid().ToString())
            .AddWithValue("@ChildGuid", item.ChildGuid)
            .AddWithValue("@FamilyGuid", item.FamilyGuid)
            .AddWithValue("@CentreGuid", clsCentreDetails.CentreGUID)
            .AddWithValue("@YearWeek", yearWeek)
            .AddWithValue("@TransDate", item.TransDate)
            .AddWithValue("@EntryType", SURCHARGE_TYPE)
            .AddWithValue("@Amount", item.Amount)
            .AddWithValue("@Description", If(CObj(item.Description), DBNull.Value))
            .AddWithValue("@FeeGenerated", True)
            .AddWithValue("@EntryGuid", item.EntryGuid)
            .AddWithValue("@EntryGuid", If(CObj(item.Comments), DBNull.Value))
        End With

        Try

            conn.Open()
            ' Zero affected rows is turned into an exception, and the Finally block closes the
            ' connection whether or not anything throws.
            If command.ExecuteNonQuery() = 0 Then
                Throw New InvalidOperationException("The surcharge record could not be added")
            End If

        Finally
            conn.Close()
        End Try

    End Sub
End Class
