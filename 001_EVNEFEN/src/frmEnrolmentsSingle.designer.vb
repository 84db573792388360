<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnrolmentsSingle
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvEnrolments = New System.Windows.Forms.DataGridView()
        Me.Child = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChildCRN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChildDOB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Guardian = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentCRN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentDOB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EnrolmentID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colService = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StartDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LastDay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Advance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CCBPercentage = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChildID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ENID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvEnrolments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvEnrolments
        '
        Me.dgvEnrolments.AllowUserToAddRows = False
        Me.dgvEnrolments.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.dgvEnrolments.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvEnrolments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvEnrolments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvEnrolments.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvEnrolments.ColumnHeadersHeight = 25
        Me.dgvEnrolments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Child, Me.ChildCRN, Me.ChildDOB, Me.Guardian, Me.ParentCRN, Me.ParentDOB, Me.EnrolmentID, Me.colService, Me.Type, Me.StartDate, Me.Status, Me.LastDay, Me.Advance, Me.CCBPercentage, Me.ChildID, Me.ENID})
        Me.dgvEnrolments.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvEnrolments.Location = New System.Drawing.Point(12, 12)
        Me.dgvEnrolments.Name = "dgvEnrolments"
        Me.dgvEnrolments.ReadOnly = True
        Me.dgvEnrolments.RowHeadersVisible = False
        Me.dgvEnrolments.RowHeadersWidth = 25
        Me.dgvEnrolments.RowTemplate.Height = 10
        Me.dgvEnrolments.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvEnrolments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEnrolments.Size = New System.Drawing.Size(998, 135)
        Me.dgvEnrolments.TabIndex = 92
        '
        'Child
        '
        Me.Child.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Child.HeaderText = "Child"
        Me.Child.Name = "Child"
        Me.Child.ReadOnly = True
        Me.Child.Width = 5
        '
        'ChildCRN
        '
        Me.ChildCRN.HeaderText = "CRN"
        Me.ChildCRN.Name = "ChildCRN"
        Me.ChildCRN.ReadOnly = True
        Me.ChildCRN.Width = 55
        '
        'ChildDOB
        '
        Me.ChildDOB.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.ChildDOB.HeaderText = "DOB"
        Me.ChildDOB.MinimumWidth = 80
        Me.ChildDOB.Name = "ChildDOB"
        Me.ChildDOB.ReadOnly = True
        Me.ChildDOB.Width = 80
        '
        'Guardian
        '
        Me.Guardian.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Guardian.HeaderText = "Guardian"
        Me.Guardian.MinimumWidth = 100
        Me.Guardian.Name = "Guardian"
        Me.Guardian.ReadOnly = True
        '
        'ParentCRN
        '
        Me.ParentCRN.HeaderText = "CRN"
        Me.ParentCRN.Name = "ParentCRN"
        Me.ParentCRN.ReadOnly = True
        Me.ParentCRN.Width = 55
        '
        'ParentDOB
        '
        Me.ParentDOB.HeaderText = "DOB"
        Me.ParentDOB.Name = "ParentDOB"
        Me.ParentDOB.ReadOnly = True
        Me.ParentDOB.Width = 55
        '
        'EnrolmentID
        '
        Me.EnrolmentID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.EnrolmentID.HeaderText = "Enrolment"
        Me.EnrolmentID.Name = "EnrolmentID"
        Me.EnrolmentID.ReadOnly = True
        Me.EnrolmentID.Width = 79
        '
        'colService
        '
        Me.colService.HeaderText = "Service"
        Me.colService.Name = "colService"
        Me.colService.ReadOnly = True
        Me.colService.Width = 68
        '
        'Type
        '
        Me.Type.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Type.HeaderText = "Type"
        Me.Type.MinimumWidth = 30
        Me.Type.Name = "Type"
        Me.Type.ReadOnly = True
        Me.Type.Width = 30
        '
        'StartDate
        '
        Me.StartDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.StartDate.HeaderText = "Start Date"
        Me.StartDate.MinimumWidth = 80
        Me.StartDate.Name = "StartDate"
        Me.StartDate.ReadOnly = True
        Me.StartDate.Width = 80
        '
        'Status
        '
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        Me.Status.Width = 62
        '
        'LastDay
        '
        Me.LastDay.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.LastDay.HeaderText = "Last Day"
        Me.LastDay.MinimumWidth = 80
        Me.LastDay.Name = "LastDay"
        Me.LastDay.ReadOnly = True
        Me.LastDay.Width = 80
        '
        'Advance
        '
        Me.Advance.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Advance.DefaultCellStyle = DataGridViewCellStyle2
        Me.Advance.HeaderText = "Advance"
        Me.Advance.MinimumWidth = 70
        Me.Advance.Name = "Advance"
        Me.Advance.ReadOnly = True
        Me.Advance.Width = 70
        '
        'CCBPercentage
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.CCBPercentage.DefaultCellStyle = DataGridViewCellStyle3
        Me.CCBPercentage.HeaderText = "   CCB %"
        Me.CCBPercentage.Name = "CCBPercentage"
        Me.CCBPercentage.ReadOnly = True
        Me.CCBPercentage.Width = 73
        '
        'ChildID
        '
        Me.ChildID.HeaderText = "ChildID"
        Me.ChildID.Name = "ChildID"
        Me.ChildID.ReadOnly = True
        Me.ChildID.Visible = False
        Me.ChildID.Width = 66
        '
        'ENID
        '
        Me.ENID.HeaderText = "ENID"
        Me.ENID.Name = "ENID"
        Me.ENID.ReadOnly = True
        Me.ENID.Visible = False
        Me.ENID.Width = 58
        '
        'frmEnrolmentsSingle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1022, 159)
        Me.Controls.Add(Me.dgvEnrolments)
        Me.Name = "frmEnrolmentsSingle"
        Me.Text = "frmEnrolmentsDetails"
        CType(Me.dgvEnrolments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvEnrolments As System.Windows.Forms.DataGridView
    Friend WithEvents Child As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChildCRN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChildDOB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Guardian As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ParentCRN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ParentDOB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EnrolmentID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colService As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StartDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Status As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LastDay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Advance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CCBPercentage As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChildID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ENID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
