<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCentreMaint
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCentreName = New System.Windows.Forms.Label()
        Me.txtCentreName = New System.Windows.Forms.TextBox()
        Me.lblStreet = New System.Windows.Forms.Label()
        Me.txtStreet = New System.Windows.Forms.TextBox()
        Me.lblSuburb = New System.Windows.Forms.Label()
        Me.txtSuburb = New System.Windows.Forms.TextBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.lblPostCode = New System.Windows.Forms.Label()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.lblPhone = New System.Windows.Forms.Label()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.lblMobile = New System.Windows.Forms.Label()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.lblEmailAddress = New System.Windows.Forms.Label()
        Me.txtEmailAddress = New System.Windows.Forms.TextBox()
        Me.lblABN = New System.Windows.Forms.Label()
        Me.txtABN = New System.Windows.Forms.TextBox()
        Me.lblACN = New System.Windows.Forms.Label()
        Me.txtACN = New System.Windows.Forms.TextBox()
        Me.lblOpeningTime = New System.Windows.Forms.Label()
        Me.txtOpeningTime = New System.Windows.Forms.TextBox()
        Me.lblClosingTime = New System.Windows.Forms.Label()
        Me.txtClosingTime = New System.Windows.Forms.TextBox()
        Me.lblCurrentWeek = New System.Windows.Forms.Label()
        Me.txtCurrentWeek = New System.Windows.Forms.TextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()

        Me.SuspendLayout()
        '
        'lblCentreName
        '
        Me.lblCentreName.AutoSize = True
        Me.lblCentreName.Location = New System.Drawing.Point(12, 15)
        Me.lblCentreName.Name = "lblCentreName"
        Me.lblCentreName.TabIndex = 0
        Me.lblCentreName.Text = "Centre Name"
        '
        'txtCentreName
        '
        Me.txtCentreName.Location = New System.Drawing.Point(102, 12)
        Me.txtCentreName.Name = "txtCentreName"
        Me.txtCentreName.Size = New System.Drawing.Size(300, 20)
        Me.txtCentreName.TabIndex = 1
        '
        'lblStreet
        '
        Me.lblStreet.AutoSize = True
        Me.lblStreet.Location = New System.Drawing.Point(12, 43)
        Me.lblStreet.Name = "lblStreet"
        Me.lblStreet.TabIndex = 2
        Me.lblStreet.Text = "Street"
        '
        'txtStreet
        '
        Me.txtStreet.Location = New System.Drawing.Point(102, 40)
        Me.txtStreet.Name = "txtStreet"
        Me.txtStreet.Size = New System.Drawing.Size(300, 20)
        Me.txtStreet.TabIndex = 3
        '
        'lblSuburb
        '
        Me.lblSuburb.AutoSize = True
        Me.lblSuburb.Location = New System.Drawing.Point(12, 71)
        Me.lblSuburb.Name = "lblSuburb"
        Me.lblSuburb.TabIndex = 4
        Me.lblSuburb.Text = "Suburb"
        '
        'txtSuburb
        '
        Me.txtSuburb.Location = New System.Drawing.Point(102, 68)
        Me.txtSuburb.Name = "txtSuburb"
        Me.txtSuburb.Size = New System.Drawing.Size(150, 20)
        Me.txtSuburb.TabIndex = 5
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(262, 71)
        Me.lblState.Name = "lblState"
        Me.lblState.TabIndex = 6
        Me.lblState.Text = "State"
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(302, 68)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(50, 20)
        Me.txtState.TabIndex = 7
        '
        'lblPostCode
        '
        Me.lblPostCode.AutoSize = True
        Me.lblPostCode.Location = New System.Drawing.Point(362, 71)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.TabIndex = 8
        Me.lblPostCode.Text = "Postcode"
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(417, 68)
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(50, 20)
        Me.txtPostCode.TabIndex = 9
        '
        'lblPhone
        '
        Me.lblPhone.AutoSize = True
        Me.lblPhone.Location = New System.Drawing.Point(12, 99)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.TabIndex = 10
        Me.lblPhone.Text = "Phone"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(102, 96)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(150, 20)
        Me.txtPhone.TabIndex = 11
        '
        'lblMobile
        '
        Me.lblMobile.AutoSize = True
        Me.lblMobile.Location = New System.Drawing.Point(262, 99)
        Me.lblMobile.Name = "lblMobile"
        Me.lblMobile.TabIndex = 12
        Me.lblMobile.Text = "Mobile"
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(317, 96)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(150, 20)
        Me.txtMobile.TabIndex = 13
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Location = New System.Drawing.Point(12, 127)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.TabIndex = 14
        Me.lblFax.Text = "Fax"
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(102, 124)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(150, 20)
        Me.txtFax.TabIndex = 15
        '
        'lblEmailAddress
        '
        Me.lblEmailAddress.AutoSize = True
        Me.lblEmailAddress.Location = New System.Drawing.Point(262, 127)
        Me.lblEmailAddress.Name = "lblEmailAddress"
        Me.lblEmailAddress.TabIndex = 16
        Me.lblEmailAddress.Text = "E-mail"
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Location = New System.Drawing.Point(317, 124)
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(200, 20)
        Me.txtEmailAddress.TabIndex = 17
        '
        'lblABN
        '
        Me.lblABN.AutoSize = True
        Me.lblABN.Location = New System.Drawing.Point(12, 155)
        Me.lblABN.Name = "lblABN"
        Me.lblABN.TabIndex = 18
        Me.lblABN.Text = "ABN"
        '
        'txtABN
        '
        Me.txtABN.Location = New System.Drawing.Point(102, 152)
        Me.txtABN.Name = "txtABN"
        Me.txtABN.Size = New System.Drawing.Size(150, 20)
        Me.txtABN.TabIndex = 19
        '
        'lblACN
        '
        Me.lblACN.AutoSize = True
        Me.lblACN.Location = New System.Drawing.Point(262, 155)
        Me.lblACN.Name = "lblACN"
        Me.lblACN.TabIndex = 20
        Me.lblACN.Text = "ACN"
        '
        'txtACN
        '
        Me.txtACN.Location = New System.Drawing.Point(317, 152)
        Me.txtACN.Name = "txtACN"
        Me.txtACN.Size = New System.Drawing.Size(150, 20)
        Me.txtACN.TabIndex = 21
        '
        'lblOpeningTime
        '
        Me.lblOpeningTime.AutoSize = True
        Me.lblOpeningTime.Location = New System.Drawing.Point(12, 183)
        Me.lblOpeningTime.Name = "lblOpeningTime"
        Me.lblOpeningTime.TabIndex = 22
        Me.lblOpeningTime.Text = "Opening Time"
        '
        'txtOpeningTime
        '
        Me.txtOpeningTime.Location = New System.Drawing.Point(102, 180)
        Me.txtOpeningTime.Name = "txtOpeningTime"
        Me.txtOpeningTime.Size = New System.Drawing.Size(80, 20)
        Me.txtOpeningTime.TabIndex = 23
        '
        'lblClosingTime
        '
        Me.lblClosingTime.AutoSize = True
        Me.lblClosingTime.Location = New System.Drawing.Point(262, 183)
        Me.lblClosingTime.Name = "lblClosingTime"
        Me.lblClosingTime.TabIndex = 24
        Me.lblClosingTime.Text = "Closing Time"
        '
        'txtClosingTime
        '
        Me.txtClosingTime.Location = New System.Drawing.Point(337, 180)
        Me.txtClosingTime.Name = "txtClosingTime"
        Me.txtClosingTime.Size = New System.Drawing.Size(80, 20)
        Me.txtClosingTime.TabIndex = 25
        '
        'lblCurrentWeek
        '
        Me.lblCurrentWeek.AutoSize = True
        Me.lblCurrentWeek.Location = New System.Drawing.Point(12, 211)
        Me.lblCurrentWeek.Name = "lblCurrentWeek"
        Me.lblCurrentWeek.TabIndex = 26
        Me.lblCurrentWeek.Text = "Current Week"
        '
        'txtCurrentWeek
        '
        Me.txtCurrentWeek.Location = New System.Drawing.Point(102, 208)
        Me.txtCurrentWeek.Name = "txtCurrentWeek"
        Me.txtCurrentWeek.Size = New System.Drawing.Size(80, 20)
        Me.txtCurrentWeek.TabIndex = 27
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Location = New System.Drawing.Point(12, 239)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.TabIndex = 28
        Me.lblNotes.Text = "Notes"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(102, 236)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(440, 70)
        Me.txtNotes.TabIndex = 29
        Me.txtNotes.Multiline = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(386, 322)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 30
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(467, 322)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 31
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmCentreMaint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 360)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.txtCurrentWeek)
        Me.Controls.Add(Me.lblCurrentWeek)
        Me.Controls.Add(Me.txtClosingTime)
        Me.Controls.Add(Me.lblClosingTime)
        Me.Controls.Add(Me.txtOpeningTime)
        Me.Controls.Add(Me.lblOpeningTime)
        Me.Controls.Add(Me.txtACN)
        Me.Controls.Add(Me.lblACN)
        Me.Controls.Add(Me.txtABN)
        Me.Controls.Add(Me.lblABN)
        Me.Controls.Add(Me.txtEmailAddress)
        Me.Controls.Add(Me.lblEmailAddress)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.txtMobile)
        Me.Controls.Add(Me.lblMobile)
        Me.Controls.Add(Me.txtPhone)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.txtPostCode)
        Me.Controls.Add(Me.lblPostCode)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.txtSuburb)
        Me.Controls.Add(Me.lblSuburb)
        Me.Controls.Add(Me.txtStreet)
        Me.Controls.Add(Me.lblStreet)
        Me.Controls.Add(Me.txtCentreName)
        Me.Controls.Add(Me.lblCentreName)
        Me.Tag = "CentreDetails"
        Me.Name = "frmCentreMaint"
        Me.Text = "Centre Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblCentreName As System.Windows.Forms.Label
    Friend WithEvents txtCentreName As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet As System.Windows.Forms.Label
    Friend WithEvents txtStreet As System.Windows.Forms.TextBox
    Friend WithEvents lblSuburb As System.Windows.Forms.Label
    Friend WithEvents txtSuburb As System.Windows.Forms.TextBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents lblPostCode As System.Windows.Forms.Label
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblMobile As System.Windows.Forms.Label
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lblEmailAddress As System.Windows.Forms.Label
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblABN As System.Windows.Forms.Label
    Friend WithEvents txtABN As System.Windows.Forms.TextBox
    Friend WithEvents lblACN As System.Windows.Forms.Label
    Friend WithEvents txtACN As System.Windows.Forms.TextBox
    Friend WithEvents lblOpeningTime As System.Windows.Forms.Label
    Friend WithEvents txtOpeningTime As System.Windows.Forms.TextBox
    Friend WithEvents lblClosingTime As System.Windows.Forms.Label
    Friend WithEvents txtClosingTime As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrentWeek As System.Windows.Forms.Label
    Friend WithEvents txtCurrentWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
