' Turns a CCB approval web-service request object into DataSet tables and writes them as XML to a
' file under C:\KMData. ConvertWSDLtoXML chooses the request shape from the file name it is given
' and asks CreateTableFor for each table's columns; CreateTableFor in turn calls CreateFieldFor
' once per column. ConvertWSDLtoXML then copies the request's values into rows and hands the
' DataSet to CreateXMLFileFromDataSet. Each conversion overwrites the module-level request fields,
' so they hold whichever request was converted last and are shared by every caller of the module.
Option Explicit On


Imports System.IO
Module modTablesForXML

    Dim CCBApprovalInterface As CCBApprovalInterface.FaCSIACCBApprovalInterface
    'Request 
    Dim UpdateFees_Input As CCBApprovalInterface.UpdateFees_Input = New CCBApprovalInterface.UpdateFees_Input
    Dim FeeHeader As CCBApprovalInterface.UpdateFeeHeader = New CCBApprovalInterface.UpdateFeeHeader
    'Response 
    Dim UpdateFees_Output As CCBApprovalInterface.UpdateFees_Output = New CCBApprovalInterface.UpdateFees_Output

    ''' <summary>
    ''' Reassigned from objWSDLData on each profile conversion, in the same way as the fee request
    ''' field.
    ''' </summary>
    Dim UpdateProfile_Input As CCBApprovalInterface.UpdateProfile_Input = New CCBApprovalInterface.UpdateProfile_Input
    Dim UpdateProfile_Output As CCBApprovalInterface.UpdateProfile_Output = New CCBApprovalInterface.UpdateProfile_Output
    ''' <summary>
    ''' Set to the request's operational profile so that its properties can be read by name with
    ''' CallByName.
    ''' </summary>
    Dim UpdateOperationProfile As CCBApprovalInterface.UpdateOperationalProfile = New CCBApprovalInterface.UpdateOperationalProfile


    ''' <summary>
    ''' NameOfXMLFile picks both the branch and the output file name. 'UpdateFeesRequest' produces
    ''' three tables and 'UpdateProfileRequest' produces one, and the file is written as C:\KMData\
    ''' plus the name plus .txt. Any other name matches no case, so an empty DataSet is still
    ''' written to that file. objWSDLData must be of the matching request type, because CType throws
    ''' an InvalidCastException otherwise.
    ''' </summary>
    Public Sub ConvertWSDLtoXML(ByVal objWSDLData As Object, ByVal NameOfXMLFile As String)
        Dim myDS As DataSet = New DataSet

        Select Case NameOfXMLFile
            Case "UpdateFeesRequest"
                UpdateFees_Input = CType(objWSDLData, CCBApprovalInterface.UpdateFees_Input)
                Dim tblUpdateFees As DataTable = New DataTable
                Dim tblFeeHeaders As DataTable = New DataTable
                Dim tblFees As DataTable = New DataTable
                CreateTableFor(tblUpdateFees, "UpdateFeesRequest")
                Dim drAddToUpdateFees As DataRow = tblUpdateFees.NewRow()

                ' Each text value must fit the MaxLength that CreateTableFor gave its column; for
                ' example, a CCBApprovalId longer than 15 characters throws when assigned.
                drAddToUpdateFees("TransactionID") = UpdateFees_Input.TransactionId.ToString
                drAddToUpdateFees("SourceSystemCode") = UpdateFees_Input.SourceSystemCode.ToString
                drAddToUpdateFees("AuthorisedPersonFirstName") = UpdateFees_Input.AuthorisedPersonFirstName
                drAddToUpdateFees("AuthorisedPersonLastName") = UpdateFees_Input.AuthorisedPersonLastName
                drAddToUpdateFees("AuthorisedPersonId") = UpdateFees_Input.AuthorisedPersonId
                drAddToUpdateFees("CCBApprovalId") = UpdateFees_Input.CCBApprovalId
                ' UpdateFeeHeader
                CreateTableFor(tblFeeHeaders, "UpdateFeeHeaders")
                Dim drAddToFeeHeaders As DataRow = tblFeeHeaders.NewRow()
                ' CreateFieldFor sets a type only for Text, so the DoE column keeps DataColumn's
                ' default String type. The date is therefore stored as the current culture's short
                ' date text.
                drAddToFeeHeaders("DoE") = UpdateFees_Input.UpdateFeeHeader.DoE.ToShortDateString
                drAddToFeeHeaders("TransportService") = UpdateFees_Input.UpdateFeeHeader.TransportService.ToString
                drAddToFeeHeaders("EducationalPrograms") = UpdateFees_Input.UpdateFeeHeader.EducationalPrograms.ToString
                drAddToFeeHeaders("ExcursionIncursion") = UpdateFees_Input.UpdateFeeHeader.ExcursionIncursion.ToString
                drAddToFeeHeaders("AdditionalComments") = UpdateFees_Input.UpdateFeeHeader.AdditionalComments.ToString
                ' With the default binary string comparison, only an exact uppercase 'Y' becomes
                ' True; 'y', 'N', an empty string or Nothing all give False. The meal flags below
                ' follow the same rule.
                drAddToFeeHeaders("AdditionalLevy") = IIf(UpdateFees_Input.UpdateFeeHeader.AdditionalLevy = "Y", True, False)
                drAddToFeeHeaders("LevyAmount") = UpdateFees_Input.UpdateFeeHeader.LevyAmount
                drAddToFeeHeaders("Email") = UpdateFees_Input.UpdateFeeHeader.Email.ToString
                drAddToFeeHeaders("Phone") = UpdateFees_Input.UpdateFeeHeader.Phone.ToString
                drAddToFeeHeaders("Website") = UpdateFees_Input.UpdateFeeHeader.Website.ToString
                drAddToFeeHeaders("MyChildContactPersonnelId") = UpdateFees_Input.UpdateFeeHeader.MyChildContactPersonnelId.ToString
                CreateTableFor(tblFees, "Fees")

                Dim drAddToFees As DataRow
                ' With no fee list, the Fees table keeps its columns but gets no rows. It is still
                ' added to the DataSet, so the file then has no Fees elements. Otherwise each list
                ' element becomes one row, in list order.
                If Not IsNothing(UpdateFees_Input.UpdateFeeHeader.ListOfUpdateFees) Then
                    For i = 0 To UpdateFees_Input.UpdateFeeHeader.ListOfUpdateFees.Length - 1
                        drAddToFees = tblFees.NewRow()
                        drAddToFees("AgeGroup") = UpdateFees_Input.UpdateFeeHeader.ListOfUpdateFees(i).AgeGroup.ToString
                        drAddToFees("Period") = UpdateFees_Input.UpdateFeeHeader.ListOfUpdateFees(i).Period.ToString
                        drAddToFees("RateMin") = UpdateFees_Input.UpdateFeeHeader.ListOfUpdateFees(i).RateMin
                        drAddToFees("RateMax") = UpdateFees_Input.UpdateFeeHeader.ListOfUpdateFees(i).RateMax
                        drAddToFees("NappiesIncluded") = IIf(UpdateFees_Input.UpdateFeeHeader.ListOfUpdateFees(i).NappiesIncluded = "Y", True, False)
                        drAddToFees("BreakfastIncluded") = IIf(UpdateFees_Input.UpdateFeeHeader.ListOfUpdateFees(i).BreakfastIncluded = "Y", True, False)
                        drAddToFees("MorningTeaIncluded") = IIf(UpdateFees_Input.UpdateFeeHeader.ListOfUpdateFees(i).MorningTeaIncluded = "Y", True, False)
                        drAddToFees("LunchIncluded") = IIf(UpdateFees_Input.UpdateFeeHeader.ListOfUpdateFees(i).LunchIncluded = "Y", True, False)
                        drAddToFees("AfternoonTeaIncluded") = IIf(UpdateFees_Input.UpdateFeeHeader.ListOfUpdateFees(i).AfternoonTeaIncluded = "Y", True, False)
                        drAddToFees("OtherMealsIncluded") = IIf(UpdateFees_Input.UpdateFeeHeader.ListOfUpdateFees(i).OtherMealsIncluded = "Y", True, False)
                        tblFees.Rows.Add(drAddToFees)
                    Next i
                End If

                ' The DataSet writes its tables in the order they are added here: request, then
                ' header, then fees. Each row is added to its table before the table joins the
                ' DataSet.
                tblUpdateFees.Rows.Add(drAddToUpdateFees)
                tblFeeHeaders.Rows.Add(drAddToFeeHeaders)
                myDS.Tables.Add(tblUpdateFees)
                myDS.Tables.Add(tblFeeHeaders)
                myDS.Tables.Add(tblFees)
            Case "UpdateProfileRequest"
                UpdateProfile_Input = CType(objWSDLData, CCBApprovalInterface.UpdateProfile_Input)
                Dim tblUpdateProfile As DataTable = New DataTable
                CreateTableFor(tblUpdateProfile, "UpdateProfileRequest")
                Dim drAddToUpdateProfile As DataRow = tblUpdateProfile.NewRow()
                drAddToUpdateProfile("TransactionID") = UpdateProfile_Input.TransactionId
                drAddToUpdateProfile("SourceSystemCode") = UpdateProfile_Input.SourceSystemCode
                drAddToUpdateProfile("AuthorisedPersonFirstName") = UpdateProfile_Input.AuthorisedPersonFirstName
                drAddToUpdateProfile("AuthorisedPersonLastName") = UpdateProfile_Input.AuthorisedPersonLastName
                drAddToUpdateProfile("AuthorisedPersonId") = UpdateProfile_Input.AuthorisedPersonId
                drAddToUpdateProfile("CCBApprovalId") = UpdateProfile_Input.CCBApprovalId
                UpdateOperationProfile = UpdateProfile_Input.UpdateOperationalProfile
                ' The same eight property names appear in CreateTableFor, where they become
                ' 255-character text columns. A name added here needs a matching column there, and
                ' a name the profile type lacks makes CallByName throw a MissingMemberException.
                For Each field In {"ServiceName", "Address", "Phone", "Email", "ContactName", "ContactPhone", "ContactEmail", "Website"}
                    drAddToUpdateProfile(field) = CallByName(UpdateOperationProfile, field, CallType.Get)
                Next
                tblUpdateProfile.Rows.Add(drAddToUpdateProfile)
                myDS.Tables.Add(tblUpdateProfile)

        End Select
        ' The .txt extension is added even though the content is XML. The file is fully written
        ' before the local DataSet is cleared and disposed.
        CreateXMLFileFromDataSet(myDS, NameOfXMLFile & ".txt")
        myDS.Clear()
        myDS.Dispose()
    End Sub
    ''' <summary>
    ''' Adds the columns for the named table shape, then sets TableName to that name, which becomes
    ''' the element name for the table's rows in the XML. The two request shapes share their first
    ''' six text columns. A name that matches no case gets no columns but is still named. Calling
    ''' this twice on the same table throws a DuplicateNameException, because column names must be
    ''' unique.
    ''' </summary>
    Private Sub CreateTableFor(ByRef WorkingTable As DataTable, ByVal NameOfTable As String)
        Select Case NameOfTable
            Case "UpdateFeesRequest", "UpdateProfileRequest"
                ' Each call appends one column, so the column order, and with it the order of
                ' fields inside each row's XML element, follows the call order.
                CreateFieldFor(WorkingTable, "TransactionID", ColType.Text, 36)
                CreateFieldFor(WorkingTable, "SourceSystemCode", ColType.Text, 15)
                CreateFieldFor(WorkingTable, "AuthorisedPersonFirstName", ColType.Text, 50)
                CreateFieldFor(WorkingTable, "AuthorisedPersonLastName", ColType.Text, 50)
                CreateFieldFor(WorkingTable, "AuthorisedPersonId", ColType.Text, 30)
                CreateFieldFor(WorkingTable, "CCBApprovalId", ColType.Text, 15)
                If NameOfTable = "UpdateProfileRequest" Then
                    For Each field In {"ServiceName", "Address", "Phone", "Email", "ContactName", "ContactPhone", "ContactEmail", "Website"}
                        CreateFieldFor(WorkingTable, field, ColType.Text, 255)
                    Next
                End If
            Case "UpdateFeeHeaders"
                ' CreateFieldFor gives the Date, Boolean and Currency columns here no type of
                ' their own, so they keep the String default and store assigned values as text;
                ' for example, True is stored as "True".
                CreateFieldFor(WorkingTable, "DoE", ColType.Date)
                CreateFieldFor(WorkingTable, "TransportService", ColType.Text, 30)
                CreateFieldFor(WorkingTable, "EducationalPrograms", ColType.Text, 30)
                CreateFieldFor(WorkingTable, "ExcursionIncursion", ColType.Text, 30)
                CreateFieldFor(WorkingTable, "AdditionalComments", ColType.Text, 1000)

                CreateFieldFor(WorkingTable, "AdditionalLevy", ColType.Boolean)
                CreateFieldFor(WorkingTable, "LevyAmount", ColType.Currency)
                CreateFieldFor(WorkingTable, "Email", ColType.Text, 50)
                CreateFieldFor(WorkingTable, "Phone", ColType.Text, 30)
                CreateFieldFor(WorkingTable, "Website", ColType.Text, 100)
                CreateFieldFor(WorkingTable, "MyChildContactPersonnelId", ColType.Text, 15)
            Case "Fees"
                CreateFieldFor(WorkingTable, "AgeGroup", ColType.Text, 30)
                CreateFieldFor(WorkingTable, "Period", ColType.Text, 30)
                CreateFieldFor(WorkingTable, "RateMin", ColType.Currency)
                CreateFieldFor(WorkingTable, "RateMax", ColType.Boolean)
                CreateFieldFor(WorkingTable, "NappiesIncluded", ColType.Currency)
                CreateFieldFor(WorkingTable, "BreakfastIncluded", ColType.Boolean)
                CreateFieldFor(WorkingTable, "MorningTeaIncluded", ColType.Boolean)
                CreateFieldFor(WorkingTable, "LunchIncluded", ColType.Boolean)
                CreateFieldFor(WorkingTable, "AfternoonTeaIncluded", ColType.Boolean)
                CreateFieldFor(WorkingTable, "OtherMealsIncluded", ColType.Boolean)

        ' These columns follow the same rules as the request shapes above: Text columns are capped
        ' at the given size, and all other types fall back to String.
        Case "UpdateUsersInput"
            CreateFieldFor(WorkingTable, "TransactionID", ColType.Text, 36)
            CreateFieldFor(WorkingTable, "CCBApprovalId", ColType.Text, 15)
            CreateFieldFor(WorkingTable, "SourceSystemCode", ColType.Text, 15)
            CreateFieldFor(WorkingTable, "AuthorisedPersonFirstName", ColType.Text, 50)
            CreateFieldFor(WorkingTable, "AuthorisedPersonLastName", ColType.Text, 50)
            CreateFieldFor(WorkingTable, "AuthorisedPersonId", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "DoE", ColType.Date)
            CreateFieldFor(WorkingTable, "SPPersonnelId", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "CCMSPersonnelId", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "NQAId", ColType.Text, 20)
            CreateFieldFor(WorkingTable, "Relationship", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "StartDate", ColType.Date)
            CreateFieldFor(WorkingTable, "EndDate", ColType.Date)
            CreateFieldFor(WorkingTable, "LastName", ColType.Text, 50)
            CreateFieldFor(WorkingTable, "FirstName", ColType.Text, 50)
            CreateFieldFor(WorkingTable, "Title", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "PositionType", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "PositionTitle", ColType.Text, 100)
            CreateFieldFor(WorkingTable, "Role", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "DOB", ColType.Date)
            CreateFieldFor(WorkingTable, "EmailAddress", ColType.Text, 50)
            CreateFieldFor(WorkingTable, "Qualification1", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "Qualification2", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "Qualification3", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "QualificationOther", ColType.Text, 255)
            CreateFieldFor(WorkingTable, "IsContact", ColType.Boolean)
            CreateFieldFor(WorkingTable, "IsKeyPerson", ColType.Boolean)
            CreateFieldFor(WorkingTable, "IsAuthorisedPerson", ColType.Boolean)
            CreateFieldFor(WorkingTable, "PhoneNumber", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "Building", ColType.Text, 60)
            CreateFieldFor(WorkingTable, "Street", ColType.Text, 100)
            CreateFieldFor(WorkingTable, "Suburb", ColType.Text, 50)
            CreateFieldFor(WorkingTable, "State", ColType.Text, 10)
            CreateFieldFor(WorkingTable, "Postcode", ColType.Text, 30)
        Case "UpdateUsersOutput"
            CreateFieldFor(WorkingTable, "TransactionID", ColType.Text, 36)
            CreateFieldFor(WorkingTable, "CCBApprovalId", ColType.Text, 15)
            CreateFieldFor(WorkingTable, "AuthorisedPersonFirstName", ColType.Text, 50)
            CreateFieldFor(WorkingTable, "AuthorisedPersonLastName", ColType.Text, 50)
            CreateFieldFor(WorkingTable, "AuthorisedPersonId", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "ReturnCode", ColType.Integer)
            CreateFieldFor(WorkingTable, "ReturnError", ColType.Text, 75)
            CreateFieldFor(WorkingTable, "ReturnMessage", ColType.Text, 250)
            CreateFieldFor(WorkingTable, "LastPage", ColType.Boolean)
            CreateFieldFor(WorkingTable, "PersonnelRowId", ColType.Text, 15)
            CreateFieldFor(WorkingTable, "DoE", ColType.Date)
            CreateFieldFor(WorkingTable, "Current", ColType.Boolean)
            CreateFieldFor(WorkingTable, "Status", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "SPPersonnelId", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "CCMSPersonnelId", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "NQAId", ColType.Text, 20)
            CreateFieldFor(WorkingTable, "Relationship", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "CarerStatus", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "StartDate", ColType.Date)
            CreateFieldFor(WorkingTable, "EndDate", ColType.Date)
            CreateFieldFor(WorkingTable, "LastName", ColType.Text, 50)
            CreateFieldFor(WorkingTable, "FirstName", ColType.Text, 50)
            CreateFieldFor(WorkingTable, "Title", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "PositionType", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "PositionTitle", ColType.Text, 100)
            CreateFieldFor(WorkingTable, "Role", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "DOB", ColType.Date)
            CreateFieldFor(WorkingTable, "EmailAddress", ColType.Text, 50)
            CreateFieldFor(WorkingTable, "Qualification1", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "Qualification2", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "Qualification3", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "QualificationOther", ColType.Text, 255)
            CreateFieldFor(WorkingTable, "IsContact", ColType.Boolean)
            CreateFieldFor(WorkingTable, "IsKeyPerson", ColType.Boolean)
            CreateFieldFor(WorkingTable, "IsAuthorisedPerson", ColType.Boolean)
            CreateFieldFor(WorkingTable, "AuthorisationStatus", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "PhoneNumber", ColType.Text, 30)
            CreateFieldFor(WorkingTable, "Building", ColType.Text, 60)
            CreateFieldFor(WorkingTable, "Street", ColType.Text, 100)
            CreateFieldFor(WorkingTable, "Suburb", ColType.Text, 50)
            CreateFieldFor(WorkingTable, "State", ColType.Text, 10)
            CreateFieldFor(WorkingTable, "Postcode", ColType.Text, 30)
        End Select
        ' Set after the columns are added. WriteXml uses this name for each row element, so rows
        ' of the Fees table come out as Fees elements.
        WorkingTable.TableName = NameOfTable
    End Sub
    ''' <summary>
    ''' Only the Text type gets an explicit String DataType and a MaxLength of SizeOfField. For
    ''' every other ColType the column keeps DataColumn's defaults: a String type with no length
    ''' limit. Once MaxLength is set, assigning a longer string throws an ArgumentException; for
    ''' example, AdditionalComments accepts 1000 characters and rejects 1001. Adding a column whose
    ''' name is already in the table makes Columns.Add throw a DuplicateNameException.
    ''' </summary>
    Public Sub CreateFieldFor(ByRef tblForOutPut As DataTable, ByVal NameOfField As String, ByVal TypeToField As ColType, Optional ByVal SizeOfField As Integer = 0)
        Dim colData As New DataColumn
        Select Case TypeToField
            Case ColType.Text
                colData.DataType = System.Type.GetType("System.String")
                colData.MaxLength = SizeOfField
        End Select
        colData.ColumnName = NameOfField
        tblForOutPut.Columns.Add(colData)
    End Sub
    ''' <summary>
    ''' FileMode.Create makes a new file or overwrites an existing one of the same name, so each
    ''' conversion replaces the previous file for that request type. The C:\KMData folder must
    ''' already exist, or the FileStream constructor throws a DirectoryNotFoundException. Called
    ''' without a mode, WriteXml writes the data without the schema, under a root element named
    ''' after the DataSet, which is NewDataSet by default.
    ''' </summary>
    Public Sub CreateXMLFileFromDataSet(ByRef dsForXML As DataSet, ByVal NameOfXMLFile As String)

        Dim file As FileStream = New FileStream("C:\KMData\" & NameOfXMLFile, FileMode.Create)

        dsForXML.WriteXml(file)
        file.Close()

    End Sub
End Module
