' Declares the designer half of a Windows Forms dialog. The dialog is built around a tab control
' with personal, notes, immunisation, waiting-list, health and transport pages, and holds grids,
' text boxes, combo boxes, check boxes, radio buttons and buttons. Every control is a Friend
' WithEvents field, so any method of this partial class with a matching Handles clause is wired up
' when that field is assigned. Private DataTable and DataRow fields hold the data the form works
' on and are shared by all its methods. Dispose releases the designer component container first
' and then hands off to the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmChildren
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even if disposing the container throws, so the
        ' underlying Form still releases its window handle and child controls.
        Try
            ' Managed components are released only on an explicit Dispose (disposing True), not on
            ' the finalizer path; the Nothing check covers a container field that was never
            ' assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Calling the base last keeps the order container first, then form; the base call
            ' disposes the child controls such as the tab pages and grids.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because this field is WithEvents, assigning it attaches every Handles TabControl1 method,
    ''' and replacing it or setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPersonal As System.Windows.Forms.TabPage
    Friend WithEvents TabNotes As System.Windows.Forms.TabPage
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' A project-defined component type; as a WithEvents field its events can be handled exactly
    ''' like a control's.
    ''' </summary>
    Friend WithEvents CmpFormChanged1 As EVNEFEN.cmpFormChanged
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents gbChildDetails As System.Windows.Forms.GroupBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents cmbIndigenous As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbFamily As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDOB As System.Windows.Forms.TextBox
    Friend WithEvents txtCRN As System.Windows.Forms.TextBox
    Friend WithEvents txtChildFirstname As System.Windows.Forms.TextBox
    Friend WithEvents txtChildSurname As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblCRNTick As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblChildsAge As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents grpMaleFemale As System.Windows.Forms.GroupBox
    Friend WithEvents rdoFemale As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMale As System.Windows.Forms.RadioButton
    Friend WithEvents grpAttendance As System.Windows.Forms.GroupBox
    Friend WithEvents lblLastDay As System.Windows.Forms.Label
    Friend WithEvents lblFirstDay As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbReligion As System.Windows.Forms.ComboBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents TabImm As System.Windows.Forms.TabPage
    Friend WithEvents lblImmunisationCurrentAge As System.Windows.Forms.Label
    Friend WithEvents TabWaitingList As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbPriority As System.Windows.Forms.ComboBox
    Friend WithEvents lblWaitingListUnsaved As System.Windows.Forms.Label
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtWaitListComments As System.Windows.Forms.TextBox
    Friend WithEvents btnWaitListAdd As System.Windows.Forms.Button
    Friend WithEvents txtDateApplied As System.Windows.Forms.TextBox
    Friend WithEvents TabHealth As System.Windows.Forms.TabPage
    Friend WithEvents txtAllergies As System.Windows.Forms.TextBox
    Friend WithEvents txtMedication As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtDateRequired As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Janus GridEX grid rather than a DataGridView, so its column, binding and event model
    ''' differs from DataGridView1 and DataGridView3.
    ''' </summary>
    Friend WithEvents gdxImmunisations As Janus.Windows.GridEX.GridEX
    Friend WithEvents butClearImm As System.Windows.Forms.Button
    Friend WithEvents lblImmNotes As System.Windows.Forms.Label
    Friend WithEvents txtImmNotes As System.Windows.Forms.TextBox
    Friend WithEvents txtImmWarning As System.Windows.Forms.TextBox
    Friend WithEvents butPrintImmRecord As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents butToday As System.Windows.Forms.Button
    Friend WithEvents txtEnrolmentLastUpdated As System.Windows.Forms.TextBox
    Friend WithEvents lblNonEnglish As System.Windows.Forms.Label
    Friend WithEvents lblDisabilities As System.Windows.Forms.Label
    Friend WithEvents cmbNonEnglish As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDisabilities As System.Windows.Forms.ComboBox
    Friend WithEvents butBond As System.Windows.Forms.Button
    Friend WithEvents lblSchool As System.Windows.Forms.Label
    Friend WithEvents cmbSchool As System.Windows.Forms.ComboBox
    Friend WithEvents TabTransport As System.Windows.Forms.TabPage
    Friend WithEvents KmGroupBox1 As EVNEFEN.KMGroupBox
    Friend WithEvents btnBookingInsert As System.Windows.Forms.Button
    Friend WithEvents btnBookingDelete As System.Windows.Forms.Button
    Friend WithEvents grdBookings As Janus.Windows.GridEX.GridEX
    Friend WithEvents txtChildGuid As System.Windows.Forms.TextBox
    Friend WithEvents txtFamilyGuid As System.Windows.Forms.TextBox
    Friend WithEvents lblChildGuid As System.Windows.Forms.Label
    Friend WithEvents lblFamilyGuid As System.Windows.Forms.Label
    ''' <summary>
    ''' These are DataGridViewTextBoxColumn objects rather than standalone controls; they show data
    ''' only once added to a grid's Columns collection.
    ''' </summary>
    Friend WithEvents ChildName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChildrenGuid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChildID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtEstimatedHours As System.Windows.Forms.TextBox
    Friend WithEvents txtEstimatedPercentage As System.Windows.Forms.TextBox
    Friend WithEvents grdEnrolments As Janus.Windows.GridEX.GridEX
    ''' <summary>
    ''' Column objects like ChildName above; they take part in display only through the Columns
    ''' collection of the grid they are added to.
    ''' </summary>
    Friend WithEvents DayName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClassSessionName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TOC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkIsEligibleForPreSchoolHours As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These pickers sit beside the text boxes txtDateApplied and txtDateRequired; a
    ''' DateTimePicker's Value always holds a DateTime, so the picker alone cannot represent a blank
    ''' date.
    ''' </summary>
    Friend WithEvents dtpWaitingListApplied As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpWaitingListRequired As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkNotEstimateFeeRelief As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsSchoolAge As System.Windows.Forms.CheckBox
    Friend WithEvents FaCSIAEntlAdjustCPOFR1 As CCMSCPOFRInterface.FaCSIAEntlAdjustCPOFR
    Friend WithEvents gdxImmLog As Janus.Windows.GridEX.GridEX
    Friend WithEvents butPrintImmLog As Button
    Friend WithEvents lblDisplayTime As Label
    Friend WithEvents chkKindyHubFlag As CheckBox
    ''' <summary>
    ''' Declared without a namespace prefix, like the Button and Label fields just above, so it
    ''' relies on System.Windows.Forms being imported for the project.
    ''' </summary>
    Friend WithEvents butDisplayChildGuid As Button

    ''' <summary>
    ''' Starts as Nothing, so any method reading its Rows or Columns before a table is assigned
    ''' throws a NullReferenceException.
    ''' </summary>
    Private dtChildren As DataTable

    ''' <summary>
    ''' Holds one DataRow at a time. Reassigning it leaves the table untouched, but setting its
    ''' fields edits that row inside its owning table directly.
    ''' </summary>
    Private dr As DataRow
    ''' <summary>
    ''' A table kept separate from dtChildren, also Nothing until a method assigns it; code using
    ''' both must not assume they share rows.
    ''' </summary>
    Private dtWaitingList As DataTable

    'Immunisations
    Private dtImmunisations As DataTable

    'keep track of status if form is in edit or add mode

    'tab visibility controls

    'bookings

    'cancelling code
    ''' <summary>
    ''' Both cancel flags start False, so the form begins outside add and cancel states.
    ''' </summary>
    Private Cancelling As Boolean

    'Use this private variable to store a reference to the calling form
    Private _LookupFrm As frmLookupSingle

End Class
