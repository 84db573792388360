' Handles three help buttons, form load and the end-date button for this users form. Each help
' button builds a fixed text and shows it in its own frmUsersHelp window. That window is held in a
' field so that repeated clicks bring the open window forward instead of opening copies. On load,
' the upload button is hidden or shown from a centre-wide flag. After a Yes/No confirmation, the
' end-date button fills txtEndDate and txtDOE from today's date.
Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

    ' adds helpscreen capacity
    Private _HelpScreen2 As frmUsersHelp
    ''' <summary>
    ''' Each help button keeps its own window reference, so the three help screens can be open at
    ''' the same time.
    ''' </summary>
    Private _HelpScreen3 As frmUsersHelp
    Private _HelpScreen4 As frmUsersHelp

    ''' <summary>
    ''' WithEvents lets handlers in this class attach with Handles; butAddEndDate_Click reads
    ''' txtFirstname and writes txtEndDate and txtDOE.
    ''' </summary>
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents txtDOE As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstname As System.Windows.Forms.TextBox


    Private Sub btnHelp_2_Click(sender As Object, e As EventArgs) Handles btnHelp_2.Click
        ' Lines inside a paragraph end with vbCr and sections end with vbCrLf; the text is passed
        ' unchanged to frmUsersHelp.
        Dim message As String =
"As Per CCMS Fact Sheet 2012 Changes  - Fact Sheet Number 3  pages 2-3 " & vbCrLf & vbCrLf & vbCrLf
        message +=
"Key(personnel) " & vbCrLf &
" Anyone who participates directly or indirectly in the decision making or management of the child care service or the " & vbCr &
" legal entity (the organisation that is the Approved Operator for CCB purposes) that operates the child care service. " & vbCr &
" Key Personnel can perform all of the functions of Authorised Persons. The Authorised Person listed on transaction " & vbCr &
" records submitted to the CCMS is the person that DEEWR holds responsible for the accuracy of those records. " & vbCr &
" The authorised person listed on transactions submitted to the CCMS is not required to be the person that actually " & vbCr &
" enters the data into CCMS Registered Software, or actually submits the transactions. Authorised persons should " & vbCr &
" have complete confidence in the people who carry out those functions. " & vbCrLf & vbCrLf &
" Note: An individual who fits the description of key personnel, as defined under family assistance law, is not " & vbCr &
" automatically recognised as key personnel. They cannot query fee reduction entitlements or discuss family " & vbCr &
" information on behalf of a service unless they have been explicitly notified as key personnel to DEEWR. " & vbCr &
" When the operator of a CCB service is not an individual, the key personnel are members of a group of people who " & vbCr &
" are responsible for the executive decisions and management of the corporation, incorporated association company " & vbCr &
" or other organisation." & vbCrLf & vbCrLf & vbCrLf
        message +=
"Authorised(persons)" & vbCrLf &
" Authorised Persons have permission to perform a range of interactions with DEEWR including: " & vbCrLf &
" notifying the department of the cessation of operations, " & vbCr &
" changing bank account details and other information regarding the child care service, " & vbCr &
" adding and removing Authorised Persons and Service Contacts, " & vbCr &
" authorising data submission transactions to the CCMS, and " & vbCr &
" querying fee reduction entitlement on behalf of families " & vbCr &
" The Authorised Person listed on transaction records submitted to the CCMS is the person that DEEWR holds " & vbCr &
" responsible for the accuracy of those records. The authorised person listed on transactions submitted to the CCMS  " & vbCr &
" is not required to be the person that actually enters the data into CCMS Registered Software, or actually submits  " & vbCr &
" the transactions. Authorised persons should have complete confidence in the people who carry out those functions.  " & vbCr &
" Authorised persons are nominated by the CCB approved operator or their key personnel to act on their behalf. " & vbCrLf & vbCrLf & vbCrLf
        message +=
"Service(contacts)" & vbCrLf &
" Service Contacts have permission to discuss family fee reduction entitlement and CCMS transaction processing " & vbCr &
" results with DEEWR. They can notify the department of non-financial contact details including: " & vbCr &
" service email addresses, " & vbCrLf &
" postal address, and " & vbCrLf &
" telephone and fax numbers " & vbCrLf &
" Service contacts do not have permission to notify DEEWR of any other changes to the information the department holds about a service."

        ' A window closed by the user is disposed, and calling Show on it would throw
        ' ObjectDisposedException, so a new one is made in that case.
        If _HelpScreen2 Is Nothing OrElse _HelpScreen2.IsDisposed Then
            _HelpScreen2 = New frmUsersHelp("User Types ", message)
            ' Copying this form's MdiParent opens help inside the same MDI container; if this form
            ' has none, help opens as a top-level window.
            _HelpScreen2.MdiParent = Me.MdiParent
            _HelpScreen2.Show()
        Else
            _HelpScreen2.BringToFront()
        End If
    End Sub
    Private Sub btnHelp_3_Click(sender As Object, e As EventArgs) Handles btnHelp_3.Click
        Dim message As String =
"CCMS Personnel ID " & vbCrLf & vbCrLf &
" Personnel ID is allocated by CCMS and can not be modified by the user." & vbCrLf & vbCrLf
        message +=
"SP Personal ID " & vbCrLf & vbCrLf &
" A Service Provider ID is allocated by the Centre. Kindy Manager will automatically generate this number for you. " & vbCrLf & vbCrLf
        message +=
"Status  " & vbCrLf & vbCrLf &
" Authorised " & vbCrLf &
" Not Authorised " & vbCrLf &
" Pending Approval "

        ' This is the same reuse-or-create pattern as the first help button, with its own field.
        If _HelpScreen3 Is Nothing OrElse _HelpScreen3.IsDisposed Then
            _HelpScreen3 = New frmUsersHelp("Personnel IDs", message)
            _HelpScreen3.MdiParent = Me.MdiParent
            _HelpScreen3.Show()
        Else
            _HelpScreen3.BringToFront()
        End If

    End Sub
    Private Sub btnHelp_4_Click(sender As Object, e As EventArgs) Handles btnHelp_4.Click
        Dim message As String =
    "Authorised Person " & vbCrLf & vbCrLf & vbCrLf
        message +=
    "This will simply display the Name and ID of the person currently signed in - as long as they are an Authorised Person.  " & vbCrLf & vbCrLf &
    "These details will be uploaded to identify the person who has Authorised the Update."

        ' This is the same reuse-or-create pattern, so a second click only brings the existing
        ' window forward.
        If _HelpScreen4 Is Nothing OrElse _HelpScreen4.IsDisposed Then
            _HelpScreen4 = New frmUsersHelp("Authorised Person", message)
            _HelpScreen4.MdiParent = Me.MdiParent
            _HelpScreen4.Show()
        Else
            _HelpScreen4.BringToFront()
        End If


    End Sub
    Private Sub cmbRelationship_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbRelationship.SelectedValueChanged



    End Sub

    Private Sub frmUsers_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' The flag is read once at load, so changing clsCentreDetails.DeactivateCCMS later does
        ' not affect a form that is already open.
        butUpdateCCMS.Visible = Not clsCentreDetails.DeactivateCCMS


    End Sub

    Private Sub butAddEndDate_Click(sender As Object, e As EventArgs) Handles butAddEndDate.Click
        ' Nothing happens when no first name is entered, and the name appears in the confirmation
        ' caption.
        If txtFirstname.Text.Length > 0 Then
            If (MsgBox("Only Include End Date if Person is Leaving Your Service ", vbYesNo, "Is " + txtFirstname.Text + " Leaving") = vbYes) Then
                ' txtDOE gets tomorrow and txtEndDate gets today, both in the current culture's
                ' short date format; on the last day of a month, DateAdd rolls over to the first
                ' of the next month.
                txtDOE.Text = DateAdd(DateInterval.Day, 1, Today).ToShortDateString
                txtEndDate.Text = Today.ToShortDateString
                ' The reminder appears only after Yes, since the dates are changed on screen only.
                MsgBox("Dont forget to Upload Details To CCMS", , "Reminder")
            End If
        End If
    End Sub

End Class
