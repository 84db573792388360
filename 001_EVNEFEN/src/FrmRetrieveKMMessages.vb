''' <summary>
''' Loads the locally stored messages into a typed dataset table when the form opens. The retrieve
''' button then fetches every message from a web service, keeps those addressed to the logged-on
''' centre, and merges them into the local table by MessageID. Filtering reads shared centre details
''' from clsCentreDetails (login ID, group code, postcode and service approval IDs), which must be
''' populated before the button is used. Merged rows are written back through the table adapter and
''' the table is refilled.
''' </summary>
Public Class FrmRetrieveKMMessages
    Private Sub FrmRetrieveKMMessages_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Filling the table here lets the retrieve handler find existing rows by MessageID before
        ' merging.
        Me.KMMessagesTableAdapter.Fill(Me.DsMessages.KMMessages)
    End Sub

    Private Sub butRetrieve_Click(sender As Object, e As EventArgs) Handles butRetrieve.Click
        Dim WS As New WS_Messages.Service
        Dim Show As Boolean = False
        ' Each use is preceded by the Select below, so this initial one-element array is never
        ' read.
        Dim DRM As dsMessages.KMMessagesRow() = {Nothing}

        lblUpdatingMessage.Visible = True

        Dim id As Integer
        Dim ID1 As String

        With WS.GetMessages("Select * From tblMessages").Tables(0).Rows
            For id = 0 To .Count - 1
                With .Item(id)

                    ' Reset for every row so a match on the previous message does not carry over.
                    Show = False

                    ' A category other than All, Single or Other leaves Show False, so that
                    ' message is skipped.
                    Select Case .Item("Category").ToString
                        Case "All"
                            Show = True

                        Case "Single" ' Displays only if the centre logged on is the centre the message is addressed to
                            If .Item("CentreID").ToString = clsCentreDetails.CCMSLoginID Then
                                Show = True
                            End If

                        ' The group, postcode-range and TOC checks are ORed, so any one match sets
                        ' Show. A blank field skips its own check.
                        Case "Other" ' Displays group OR nation wide

                            If .Item("GroupCode").ToString.Trim.Length > 0 Then
                                If .Item("GroupCode").ToString = clsCentreDetails.GroupCode Then
                                    Show = True
                                End If
                            End If

                            If .Item("PCFrom").ToString.Trim.Length > 0 And .Item("PCTo").ToString.Trim.Length > 0 Then
                                ' These are text comparisons, done character by character. With
                                ' PCFrom 2000 and PCTo 2999, the postcode 2500 falls in range, and
                                ' so does 21.
                                If .Item("PCFrom").ToString() <= clsCentreDetails.PostCode And .Item("PCTo").ToString() >= clsCentreDetails.PostCode Then
                                    Show = True
                                End If
                            End If

                            If .Item("TOC").ToString.Trim.Length > 0 Then

                                ' The message matches when the centre has a non-empty approval ID
                                ' for the named service type. A TOC value not listed here matches
                                ' nothing.
                                Select .Item("TOC").ToString

                                    Case "LDC"
                                        If clsCentreDetails.ServiceCCBApprovalIDLDC.Length > 0 Then
                                            Show = True
                                        End If

                                    Case "FDC"
                                        If clsCentreDetails.ServiceCCBApprovalIDFDC.Length > 0 Then
                                            Show = True
                                        End If

                                    Case "BSC"
                                        If clsCentreDetails.ServiceCCBApprovalIDBSC.Length > 0 Then
                                            Show = True
                                        End If

                                    Case "ASC"
                                        If clsCentreDetails.ServiceCCBApprovalIDASC.Length > 0 Then
                                            Show = True
                                        End If

                                    Case "VAC"
                                        If clsCentreDetails.ServiceCCBApprovalIDVAC.Length > 0 Then
                                            Show = True
                                        End If

                                    Case "OCC"
                                        If clsCentreDetails.ServiceCCBApprovalIDOCC.Length > 0 Then
                                            Show = True
                                        End If
                                End Select
                            End If

                    End Select

                    If Show = True Then
                        ID1 = .Item("MessageID").ToString


                        ' Single quotes are doubled so the ID forms a valid quoted literal in the
                        ' DataTable filter expression.
                        DRM = Me.DsMessages.KMMessages.Select("MessageID = '" & ID1.Replace("'", "''") & "'")

                        ' When no local copy exists, a new row is added. Its temporary GUID
                        ' MessageID is replaced by the server's ID just below.
                        If DRM.Length = 0 Then
                            Dim newRow As dsMessages.KMMessagesRow

                            newRow = Me.DsMessages.KMMessages.NewKMMessagesRow
                            DRM = {newRow}

                            newRow.MessageID = System.Guid.NewGuid.ToString
                            Me.DsMessages.KMMessages.AddKMMessagesRow(newRow)
                        End If


                        ' Rows that already exist are overwritten with the server's values, so
                        ' repeated retrieves update messages rather than duplicate them.
                        DRM(0).MessageID = .Item("MessageID").ToString
                        DRM(0).Message = .Item("Message").ToString
                        DRM(0).Category = .Item("Category").ToString
                        DRM(0).DatePosted = DateCheck(.Item("DatePosted"))
                        DRM(0).Subject = .Item("Subject").ToString


                    End If

                End With
            Next id
        End With
        ' Update persists the added and changed rows. The refill reloads the table from the store.
        ' Local rows absent from the service response are left untouched, since the loop only adds
        ' or updates.
        Me.KMMessagesTableAdapter.Update(Me.DsMessages.KMMessages)
        Me.KMMessagesTableAdapter.Fill(Me.DsMessages.KMMessages)
        ' No Try/Finally surrounds the work, so an exception from the service or the adapter
        ' leaves this label visible.
        lblUpdatingMessage.Visible = False
    End Sub
End Class
