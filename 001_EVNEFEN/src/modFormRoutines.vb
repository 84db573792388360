''' <summary>
''' Holds shared helpers: a console dump of a DataTable, a validity check for a ten-character
''' reference made of nine digits and a check letter, and a flag that is true only for certain
''' centres. The three routines share no state and can be called in any order.
''' </summary>
Module modFormRoutines
    '************************************************************************
    '
    ' PrintTable
    '
    '************************************************************************
    Public Sub PrintTable(tbl As DataTable)
        Dim Heading As String = ""
        ' Column names are joined with a tab after each one, so the heading ends with a trailing
        ' tab, as every printed row does.
        For Each c As DataColumn In tbl.Columns
            Heading += c.ColumnName & vbTab
        Next

        Console.WriteLine(Heading)

        Dim RowCount As Integer = 0
        Dim Line As String
        For Each r As DataRow In tbl.Rows
            RowCount += 1
            ' The 101st row ends the whole method, so at most 100 data rows are printed after the
            ' heading.
            If RowCount > 100 Then Exit Sub

            Line = ""
            For Each c As DataColumn In tbl.Columns
                ' Values are read by each column's ordinal, so they line up with the heading's
                ' column order.
                Line += r.Item(c.Ordinal) & vbTab
            Next
            Console.WriteLine(Line)
        Next

    End Sub


    Public Function CRNCheck(ByVal inString As String) As Boolean
        Dim i As Integer
        Dim k As String

        ' Any input not exactly ten characters long fails before any digit is examined.
        If Len(inString) <> 10 Then
            CRNCheck = False
            Exit Function
        End If

        ' Only the first nine characters must be digits; the tenth is the check letter compared at
        ' the end.
        For i = 1 To 9
            k = Mid(inString, i, 1)
            Select Case k
                Case 0 To 9
                Case Else
                    CRNCheck = False
                    Exit Function
            End Select
        Next

        Dim CheckLetter As String

        Dim Digit0 As Integer
        Dim Digit1 As Integer
        Dim Digit2 As Integer
        Dim Digit3 As Integer
        Dim Digit4 As Integer
        Dim Digit5 As Integer
        Dim Digit6 As Integer
        Dim Digit7 As Integer
        Dim Digit8 As Integer
        Dim CheckDigit As Integer

        Dim Digit As String

        ' Positions one to nine are weighted 512, 256, down to 2, halving each step.
        For i = 1 To 9
            Digit = Mid(inString, i, 1)
            Select Case i
                Case 1
                    Digit0 = 512 * Digit
                Case 2
                    Digit1 = 256 * Digit
                Case 3
                    Digit2 = 128 * Digit
                Case 4
                    Digit3 = 64 * Digit
                Case 5
                    Digit4 = 32 * Digit
                Case 6
                    Digit5 = 16 * Digit
                Case 7
                    Digit6 = 8 * Digit
                Case 8
                    Digit7 = 4 * Digit
                Case 9
                    Digit8 = 2 * Digit
            End Select
        Next

        ' Example: "000000001T" gives 1 * 2 = 2, and 2 Mod 11 = 2, which selects "T", so it
        ' passes.
        CheckDigit = (Digit0 + Digit1 + Digit2 + Digit3 + Digit4 + Digit5 + Digit6 + Digit7 + Digit8) Mod 11

        ' Each of the eleven possible remainders, 0 to 10, maps to exactly one letter.
        Select Case CheckDigit
            Case 0
                CheckLetter = "X"
            Case 1
                CheckLetter = "V"
            Case 2
                CheckLetter = "T"
            Case 3
                CheckLetter = "S"
            Case 4
                CheckLetter = "L"
            Case 5
                CheckLetter = "K"
            Case 6
                CheckLetter = "J"
            Case 7
                CheckLetter = "H"
            Case 8
                CheckLetter = "C"
            Case 9
                CheckLetter = "B"
            Case 10
                CheckLetter = "A"
        End Select

        ' The input is valid only when its tenth character equals the computed letter.
        If CheckLetter = Mid(inString, 10, 1) Then
            CRNCheck = True
        Else
            CRNCheck = False
        End If
    End Function

    ' Special fn that just runs the new Access Reports (not the CR Reports)
    Public Function RunOldReports() As Boolean

        Dim RunOld As Boolean = False
        ' The result is True only when the centre GUID exactly equals one of these four strings;
        ' every other centre gets False.
        If clsCentreDetails.CentreGUID = "0e6ca801-523c-4e0f-92e4-e3603e578a54" _
        OrElse clsCentreDetails.CentreGUID = "3a505d0c-bc7a-410a-9ed9-d022efbdacc2" _
        OrElse clsCentreDetails.CentreGUID = "c6edbc84-961b-44f1-841f-34944562e81d" _
        OrElse clsCentreDetails.CentreGUID = "76016dcd-305d-48e8-9130-2a3659ec616d" Then RunOld = True

        Return RunOld

    End Function

End Module
