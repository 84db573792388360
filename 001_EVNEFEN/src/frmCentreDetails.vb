' Holds part of a Windows Forms form's state: designer-declared controls for EzyPay credentials,
' clearing online data, weeks-uploaded counts, KindyHub, an ISS tab and CCMS login fields, plus
' class-level fields for data, load status, a UI dispatcher, email settings, online bookings and
' CCS devices. Nothing here is a method, so any order of calls comes from the other parts of the
' partial class.
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports EVNEFEN.KmApi

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCentreDetails
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods elsewhere in the partial class bind to these controls' events with
    ''' Handles clauses, and assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtEzyPayUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents gboxChildcareEasyPay As System.Windows.Forms.GroupBox
    Friend WithEvents txtChildcareEzyPayApikey As System.Windows.Forms.TextBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents txtChildcareEzyPayPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents txtChildcareEzyPayUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel7 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnClearOnlineData As Button
    Friend WithEvents lblWeeksUploadedKindyHub As Label
    Friend WithEvents txtWeeksUploadedKindyHub As TextBox
    Friend WithEvents lblWeeksUploadedOnlineBookings As Label
    Friend WithEvents txtWeeksUploadedOnlineBookings As TextBox
    Friend WithEvents chkKindyHub As CheckBox
    Friend WithEvents lblKindyHub As Label
    Friend WithEvents tpISS As TabPage
    Friend WithEvents txtCCMSPassword As TextBox
    Friend WithEvents txtCCMSUserName As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label

#Region "Class level Variables"

    Dim dt As DataTable
    Dim ds As DataSet
    ''' <summary>
    ''' A Boolean field starts as False, so this reads False until code sets it.
    ''' </summary>
    Dim LoadComplete As Boolean
    Dim curr_row As DataRow
    Dim dispUI As Windows.Threading.Dispatcher

    Dim trainingModeActivated As Boolean

    ''' <summary>
    ''' These three settings fields start as Nothing until they are assigned.
    ''' </summary>
    Dim MyUserEmailSettingsCentre As clsUserDefaults
    Dim MyUserEmailSettingsMailJet As clsUserDefaults
    Dim MyUserEmailSettingsSendGrid As clsUserDefaults

    Dim bookManager As OnlineBookingsManager

    ' Checks and registers devices with CCS.
    Dim DeviceManager As CCSDeviceManager


#End Region

End Class
