Option Strict Off
Option Explicit On

Namespace dsVerifcationFormTableAdapters
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true),  _
     Global.System.ComponentModel.DataObjectAttribute(true),  _
     Global.System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
        ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
     Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Class dtFamilyDetailsTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        Private WithEvents _adapter As Global.System.Data.OleDb.OleDbDataAdapter
        
        Private _connection As Global.System.Data.OleDb.OleDbConnection
        
        Private _commandCollection() As Global.System.Data.OleDb.OleDbCommand
        
        Private _clearBeforeFill As Boolean
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private ReadOnly Property Adapter() As Global.System.Data.OleDb.OleDbDataAdapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Property Connection() As Global.System.Data.OleDb.OleDbConnection
            Get
                If (Me._connection Is Nothing) Then
                    Me.InitConnection
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                If (Not (Me.Adapter.InsertCommand) Is Nothing) Then
                    Me.Adapter.InsertCommand.Connection = value
                End If
                If (Not (Me.Adapter.DeleteCommand) Is Nothing) Then
                    Me.Adapter.DeleteCommand.Connection = value
                End If
                If (Not (Me.Adapter.UpdateCommand) Is Nothing) Then
                    Me.Adapter.UpdateCommand.Connection = value
                End If
                Dim i As Integer = 0
                Do While (i < Me.CommandCollection.Length)
                    If (Not (Me.CommandCollection(i)) Is Nothing) Then
                        CType(Me.CommandCollection(i),Global.System.Data.OleDb.OleDbCommand).Connection = value
                    End If
                    i = (i + 1)
                Loop
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected ReadOnly Property CommandCollection() As Global.System.Data.OleDb.OleDbCommand()
            Get
                If (Me._commandCollection Is Nothing) Then
                    Me.InitCommandCollection
                End If
                Return Me._commandCollection
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitAdapter()
            Me._adapter = New Global.System.Data.OleDb.OleDbDataAdapter()
            Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = "dtFamilyDetails"
            tableMapping.ColumnMappings.Add("ID", "ID")
            tableMapping.ColumnMappings.Add("GuardiansTitle", "GuardiansTitle")
            tableMapping.ColumnMappings.Add("GuardiansFirstName", "GuardiansFirstName")
            tableMapping.ColumnMappings.Add("GuardiansSurname", "GuardiansSurname")
            tableMapping.ColumnMappings.Add("GuardiansStreet", "GuardiansStreet")
            tableMapping.ColumnMappings.Add("GuardiansSuburb", "GuardiansSuburb")
            tableMapping.ColumnMappings.Add("GuardiansDOB", "GuardiansDOB")
            tableMapping.ColumnMappings.Add("GuardiansHomePhone", "GuardiansHomePhone")
            tableMapping.ColumnMappings.Add("GuardiansMobilePhone", "GuardiansMobilePhone")
            tableMapping.ColumnMappings.Add("GuardiansEmployerName", "GuardiansEmployerName")
            tableMapping.ColumnMappings.Add("GuardiansEmployerPhone", "GuardiansEmployerPhone")
            tableMapping.ColumnMappings.Add("EMail", "EMail")
            tableMapping.ColumnMappings.Add("EmergenceyContact1", "EmergenceyContact1")
            tableMapping.ColumnMappings.Add("EmergenceyPhone1", "EmergenceyPhone1")
            tableMapping.ColumnMappings.Add("EmergenceyMobile1", "EmergenceyMobile1")
            tableMapping.ColumnMappings.Add("EmergenceyContact2", "EmergenceyContact2")
            tableMapping.ColumnMappings.Add("EmergenceyPhone2", "EmergenceyPhone2")
            tableMapping.ColumnMappings.Add("EmergenceyMobile2", "EmergenceyMobile2")
            tableMapping.ColumnMappings.Add("EmergenceyContact3", "EmergenceyContact3")
            tableMapping.ColumnMappings.Add("EmergenceyPhone3", "EmergenceyPhone3")
            tableMapping.ColumnMappings.Add("EmergenceyMobile3", "EmergenceyMobile3")
            tableMapping.ColumnMappings.Add("PartnersTitle", "PartnersTitle")
            tableMapping.ColumnMappings.Add("PartnersFirstName", "PartnersFirstName")
            tableMapping.ColumnMappings.Add("PartnersSurname", "PartnersSurname")
            tableMapping.ColumnMappings.Add("PartnersStreet", "PartnersStreet")
            tableMapping.ColumnMappings.Add("PartnersSuburb", "PartnersSuburb")
            tableMapping.ColumnMappings.Add("PartnersHomePhone", "PartnersHomePhone")
            tableMapping.ColumnMappings.Add("PartnersMobilePhone", "PartnersMobilePhone")
            tableMapping.ColumnMappings.Add("AmbulanceSubscriber", "AmbulanceSubscriber")
            tableMapping.ColumnMappings.Add("PartnersEmployerName", "PartnersEmployerName")
            tableMapping.ColumnMappings.Add("PartnersEmployerPhone", "PartnersEmployerPhone")
            tableMapping.ColumnMappings.Add("DoctorsName", "DoctorsName")
            tableMapping.ColumnMappings.Add("DoctorsStreet", "DoctorsStreet")
            tableMapping.ColumnMappings.Add("DoctorsPhone", "DoctorsPhone")
            tableMapping.ColumnMappings.Add("Comments", "Comments")
            tableMapping.ColumnMappings.Add("EziDebit", "EziDebit")
            tableMapping.ColumnMappings.Add("MedicareNo", "MedicareNo")
            tableMapping.ColumnMappings.Add("HealthCareNo", "HealthCareNo")
            tableMapping.ColumnMappings.Add("GuardianCRN", "GuardianCRN")
            tableMapping.ColumnMappings.Add("Visible", "Visible")
            tableMapping.ColumnMappings.Add("Email2", "Email2")
            tableMapping.ColumnMappings.Add("FirstName", "FirstName")
            tableMapping.ColumnMappings.Add("Surname", "Surname")
            tableMapping.ColumnMappings.Add("DOB", "DOB")
            tableMapping.ColumnMappings.Add("ChildCRN", "ChildCRN")
            tableMapping.ColumnMappings.Add("ChildVisible", "ChildVisible")
            tableMapping.ColumnMappings.Add("Notes", "Notes")
            tableMapping.ColumnMappings.Add("Medication", "Medication")
            tableMapping.ColumnMappings.Add("Allergies", "Allergies")
            tableMapping.ColumnMappings.Add("SiblingsInOtherCare", "SiblingsInOtherCare")
            tableMapping.ColumnMappings.Add("ReligionID", "ReligionID")
            tableMapping.ColumnMappings.Add("IndigenousStatus", "IndigenousStatus")
            tableMapping.ColumnMappings.Add("ChildID", "ChildID")
            Me._adapter.TableMappings.Add(tableMapping)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitConnection()
            Me._connection = New Global.System.Data.OleDb.OleDbConnection()
            Me._connection.ConnectionString = My.MySettings.Default.KMConnection
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitCommandCollection()
            Me._commandCollection = New Global.System.Data.OleDb.OleDbCommand(0) {}
            Me._commandCollection(0) = New Global.System.Data.OleDb.OleDbCommand()
            Me._commandCollection(0).Connection = Me.Connection
            Me._commandCollection(0).CommandText = "SELECT        Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Fa"& _ 
                "milies.GuardiansSurname, Families.GuardiansStreet, Classifications.Name AS Guard"& _ 
                "iansSuburb, Families.GuardiansDOB, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                         Families.Gua"& _ 
                "rdiansHomePhone, Families.GuardiansMobilePhone, Families.GuardiansEmployerName, "& _ 
                "Families.GuardiansEmployerPhone, Families.EMail, Families.EmergenceyContact1, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                       "& _ 
                "  Families.EmergenceyPhone1, Families.EmergenceyMobile1, Families.EmergenceyConta"& _ 
                "ct2, Families.EmergenceyPhone2, Families.EmergenceyMobile2, Families.EmergenceyC"& _ 
                "ontact3, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                         Families.EmergenceyPhone3, Families.EmergenceyMobile3,"& _ 
                " Families.PartnersTitle, Families.PartnersFirstName, Families.PartnersSurname, Fa"& _ 
                "milies.PartnersStreet, Classifications_1.Name AS PartnersSuburb, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                       "& _ 
                "  Families.PartnersHomePhone, Families.PartnersMobilePhone, Families.AmbulanceSubs"& _ 
                "criber, Families.PartnersEmployerName, Families.PartnersEmployerPhone, Families."& _ 
                "DoctorsName, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                         Families.DoctorsStreet, Families.DoctorsPhone, Families.C"& _ 
                "omments, Families.EziDebit, Families.MedicareNo, Families.HealthCareNo, Families"& _ 
                ".CRN AS GuardianCRN, Families.Visible, Families.Email2, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                         Children.Fir"& _ 
                "stName, Children.Surname, Children.DOB, Children.CRN AS ChildCRN, Children.Visibl"& _ 
                "e AS ChildVisible, Children.Notes, Children.Medication, Children.Allergies, Chil"& _ 
                "dren.SiblingsInOtherCare, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                         Children.ReligionID, Children.Indigenous"& _ 
                "Status, Children.ID AS ChildID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "FROM            Children, Families, Classifications, Classi"& _ 
                "fications Classifications_1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "WHERE        Children.FamilyID = Families.ID AND Families."& _ 
                "GuardiansSuburbID = Classifications.ID AND Families.PartnersSuburbID = Classifica"& _ 
                "tions_1.ID" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ORDER BY Families.GuardiansSurname, Families.GuardiansFirstName"
            Me._commandCollection(0).CommandType = Global.System.Data.CommandType.Text
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Fill, true)>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As dsVerifcationForm.dtFamilyDetailsDataTable) As Integer
            Me.Adapter.SelectCommand = Me.CommandCollection(0)
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.[Select], true)>  _
        Public Overloads Overridable Function GetData() As dsVerifcationForm.dtFamilyDetailsDataTable
            Me.Adapter.SelectCommand = Me.CommandCollection(0)
            Dim dataTable As dsVerifcationForm.dtFamilyDetailsDataTable = New dsVerifcationForm.dtFamilyDetailsDataTable()
            Me.Adapter.Fill(dataTable)
            Return dataTable
        End Function
    End Class
    
End Namespace
