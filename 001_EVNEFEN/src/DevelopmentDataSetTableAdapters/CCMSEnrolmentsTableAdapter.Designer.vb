Option Strict Off
Option Explicit On

Namespace DevelopmentDataSetTableAdapters
    
    Partial Public Class CCMSEnrolmentsTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overloads Overridable Function Insert(ByVal ChgDate As Global.System.Nullable(Of Date), ByVal ChgUser As Global.System.Nullable(Of Short), ByVal TransactionId As String, ByVal ReturnCode As String, ByVal ReturnError As String, ByVal ReturnMessage As String, ByVal CCBApprovalID As String, ByVal FaCSIAEnrolmentID As String, ByVal ServiceProviderEnrolmentReference As String, ByVal Type As String, ByVal StartDate As Global.System.Nullable(Of Date), ByVal EndDate As Global.System.Nullable(Of Date), ByVal FormalisedDate As Global.System.Nullable(Of Date), ByVal DeemedExitDate As Global.System.Nullable(Of Date), ByVal Status As String, ByVal ChildCRN As String, ByVal ChildFirstName As String, ByVal ChildMiddleName As String, ByVal ChildLastName As String, ByVal ChildDateOfBirth As Global.System.Nullable(Of Date), ByVal ChildGender As String, ByVal ParentGuardianCRN As String, ByVal ParentGuardianFirstName As String, ByVal ParentGuardianMiddleName As String, ByVal ParentGuardianLastName As String, ByVal ParentGuardianDateOfBirth As Global.System.Nullable(Of Date), ByVal ParentGuardianGender As String, ByVal CCBEligibleHours As String, ByVal CCBMethod As String, ByVal CCRMethod As String, ByVal CCBType As String, ByVal CCBPercentage As Global.System.Nullable(Of Decimal), ByVal CCBParentChildStatus As String, ByVal CCBParentChildStartDate As Global.System.Nullable(Of Date), ByVal CCBDetailsUpdated As Global.System.Nullable(Of Date), ByVal YTDAbsences As Global.System.Nullable(Of Short), ByVal RequestEnrolmentAdvance As String, ByVal ServiceType As String, ByVal EnrolmentAdvanceAmount As Global.System.Nullable(Of Decimal), ByVal EnrolmentAdvanceStatus As String, ByVal IndigenousStatus As String, ByVal ChildServiceClientID As String, ByVal ParentGuardianServiceClientID As String, ByVal AuthorisedPersonFirstName As String, ByVal AuthorisedPersonLastName As String, ByVal AuthorisedPersonId As String, ByVal ChildID As Global.System.Nullable(Of Integer), ByVal FamilyID As Global.System.Nullable(Of Integer), ByVal DisabledByUser As Boolean, ByVal Disability As String, ByVal DisablityEffectiveDate As Global.System.Nullable(Of Date), ByVal SpecialNeeds As String, ByVal SpecialNeedsEffectiveDate As Global.System.Nullable(Of Date), ByVal JetDetailsExist As String, ByVal JFAEligibilityDetailsRequest As String, ByVal NannyEligibilityId As String, ByVal NannyApplicationReferenceNumber As String, ByVal NannyEligibilityStatus As String, ByVal NannyEligibilityEffectiveDate As Global.System.Nullable(Of Date), ByVal NannyHouseholdIncome As Global.System.Nullable(Of Integer), ByVal NannyApprovedHours As Global.System.Nullable(Of Integer), ByVal NannyCurrentSubsidyPercentage As Global.System.Nullable(Of Decimal), ByVal NannyEligibilityUpdated As String, ByVal ModifiedOn As Global.System.Nullable(Of Date), ByVal ModifiedBy As String) As Integer
            If (ChgDate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(0).Value = CType(ChgDate.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(0).Value = Global.System.DBNull.Value
            End If
            If (ChgUser.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(1).Value = CType(ChgUser.Value,Short)
            Else
                Me.Adapter.InsertCommand.Parameters(1).Value = Global.System.DBNull.Value
            End If
            If (TransactionId Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(2).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(2).Value = CType(TransactionId,String)
            End If
            If (ReturnCode Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(3).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(ReturnCode,String)
            End If
            If (ReturnError Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(4).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(ReturnError,String)
            End If
            If (ReturnMessage Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(5).Value = CType(ReturnMessage,String)
            End If
            If (CCBApprovalID Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(6).Value = CType(CCBApprovalID,String)
            End If
            If (FaCSIAEnrolmentID Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(FaCSIAEnrolmentID,String)
            End If
            If (ServiceProviderEnrolmentReference Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(8).Value = CType(ServiceProviderEnrolmentReference,String)
            End If
            If (Type Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(9).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(9).Value = CType(Type,String)
            End If
            If (StartDate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(10).Value = CType(StartDate.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(10).Value = Global.System.DBNull.Value
            End If
            If (EndDate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(11).Value = CType(EndDate.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(11).Value = Global.System.DBNull.Value
            End If
            If (FormalisedDate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(12).Value = CType(FormalisedDate.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(12).Value = Global.System.DBNull.Value
            End If
            If (DeemedExitDate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(13).Value = CType(DeemedExitDate.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(13).Value = Global.System.DBNull.Value
            End If
            If (Status Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(14).Value = CType(Status,String)
            End If
            If (ChildCRN Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(ChildCRN,String)
            End If
            If (ChildFirstName Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(ChildFirstName,String)
            End If
            If (ChildMiddleName Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(ChildMiddleName,String)
            End If
            If (ChildLastName Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(18).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(18).Value = CType(ChildLastName,String)
            End If
            If (ChildDateOfBirth.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(ChildDateOfBirth.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            End If
            If (ChildGender Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(ChildGender,String)
            End If
            If (ParentGuardianCRN Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(ParentGuardianCRN,String)
            End If
            If (ParentGuardianFirstName Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(ParentGuardianFirstName,String)
            End If
            If (ParentGuardianMiddleName Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(ParentGuardianMiddleName,String)
            End If
            If (ParentGuardianLastName Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(ParentGuardianLastName,String)
            End If
            If (ParentGuardianDateOfBirth.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(ParentGuardianDateOfBirth.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            End If
            If (ParentGuardianGender Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(ParentGuardianGender,String)
            End If
            If (CCBEligibleHours Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(CCBEligibleHours,String)
            End If
            If (CCBMethod Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(28).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(28).Value = CType(CCBMethod,String)
            End If
            If (CCRMethod Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(29).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(29).Value = CType(CCRMethod,String)
            End If
            If (CCBType Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(30).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(30).Value = CType(CCBType,String)
            End If
            If (CCBPercentage.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(31).Value = CType(CCBPercentage.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(31).Value = Global.System.DBNull.Value
            End If
            If (CCBParentChildStatus Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(32).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(32).Value = CType(CCBParentChildStatus,String)
            End If
            If (CCBParentChildStartDate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(33).Value = CType(CCBParentChildStartDate.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(33).Value = Global.System.DBNull.Value
            End If
            If (CCBDetailsUpdated.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(34).Value = CType(CCBDetailsUpdated.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(34).Value = Global.System.DBNull.Value
            End If
            If (YTDAbsences.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(35).Value = CType(YTDAbsences.Value,Short)
            Else
                Me.Adapter.InsertCommand.Parameters(35).Value = Global.System.DBNull.Value
            End If
            If (RequestEnrolmentAdvance Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(36).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(36).Value = CType(RequestEnrolmentAdvance,String)
            End If
            If (ServiceType Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(37).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(37).Value = CType(ServiceType,String)
            End If
            If (EnrolmentAdvanceAmount.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(38).Value = CType(EnrolmentAdvanceAmount.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(38).Value = Global.System.DBNull.Value
            End If
            If (EnrolmentAdvanceStatus Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(39).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(39).Value = CType(EnrolmentAdvanceStatus,String)
            End If
            If (IndigenousStatus Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(40).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(40).Value = CType(IndigenousStatus,String)
            End If
            If (ChildServiceClientID Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(41).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(ChildServiceClientID,String)
            End If
            If (ParentGuardianServiceClientID Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(42).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(ParentGuardianServiceClientID,String)
            End If
            If (AuthorisedPersonFirstName Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(43).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(AuthorisedPersonFirstName,String)
            End If
            If (AuthorisedPersonLastName Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(44).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(AuthorisedPersonLastName,String)
            End If
            If (AuthorisedPersonId Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(45).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(AuthorisedPersonId,String)
            End If
            If (ChildID.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(ChildID.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = Global.System.DBNull.Value
            End If
            If (FamilyID.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(47).Value = CType(FamilyID.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(47).Value = Global.System.DBNull.Value
            End If
            Me.Adapter.InsertCommand.Parameters(48).Value = CType(DisabledByUser,Boolean)
            If (Disability Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(49).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(49).Value = CType(Disability,String)
            End If
            If (DisablityEffectiveDate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(50).Value = CType(DisablityEffectiveDate.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(50).Value = Global.System.DBNull.Value
            End If
            If (SpecialNeeds Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(51).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(51).Value = CType(SpecialNeeds,String)
            End If
            If (SpecialNeedsEffectiveDate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(52).Value = CType(SpecialNeedsEffectiveDate.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(52).Value = Global.System.DBNull.Value
            End If
            If (JetDetailsExist Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(53).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(53).Value = CType(JetDetailsExist,String)
            End If
            If (JFAEligibilityDetailsRequest Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(54).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(54).Value = CType(JFAEligibilityDetailsRequest,String)
            End If
            If (NannyEligibilityId Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(55).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(55).Value = CType(NannyEligibilityId,String)
            End If
            If (NannyApplicationReferenceNumber Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(56).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(56).Value = CType(NannyApplicationReferenceNumber,String)
            End If
            If (NannyEligibilityStatus Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(57).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(57).Value = CType(NannyEligibilityStatus,String)
            End If
            If (NannyEligibilityEffectiveDate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(58).Value = CType(NannyEligibilityEffectiveDate.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(58).Value = Global.System.DBNull.Value
            End If
            If (NannyHouseholdIncome.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(59).Value = CType(NannyHouseholdIncome.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(59).Value = Global.System.DBNull.Value
            End If
            If (NannyApprovedHours.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(60).Value = CType(NannyApprovedHours.Value,Integer)
            Else
                Me.Adapter.InsertCommand.Parameters(60).Value = Global.System.DBNull.Value
            End If
            If (NannyCurrentSubsidyPercentage.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(61).Value = CType(NannyCurrentSubsidyPercentage.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(61).Value = Global.System.DBNull.Value
            End If
            If (NannyEligibilityUpdated Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(62).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(62).Value = CType(NannyEligibilityUpdated,String)
            End If
            If (ModifiedOn.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(63).Value = CType(ModifiedOn.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(63).Value = Global.System.DBNull.Value
            End If
            If (ModifiedBy Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(64).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(64).Value = CType(ModifiedBy,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.InsertCommand.Connection.State
            If ((Me.Adapter.InsertCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.InsertCommand.Connection.Open
            End If
            Try 
                Dim returnValue As Integer = Me.Adapter.InsertCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.InsertCommand.Connection.Close
                End If
            End Try
        End Function
        
    End Class
    
End Namespace
