Option Strict Off
Option Explicit On

Namespace DevelopmentDataSetTableAdapters
    
    Partial Public Class CCMSAttendanceTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Update, true)>  _
        Public Overloads Overridable Function Update(ByVal ChgDate As Global.System.Nullable(Of Date), ByVal ChgUser As Global.System.Nullable(Of Short), ByVal CCBApprovalId As String, ByVal FaCSIAEnrolmentID As String, ByVal FaCSIAAttendanceID As String, ByVal ServiceProviderAttendanceReference As String, ByVal ServiceProviderAttendanceBatchNumber As String, ByVal WeekEnding As Global.System.Nullable(Of Date), ByVal ServiceExempt As String, ByVal FeeForChargedStandardHours As Global.System.Nullable(Of Decimal), ByVal FeeForChargedNonStandardHours As Global.System.Nullable(Of Decimal), ByVal CertifiedStandardHourlyRate As Global.System.Nullable(Of Decimal), ByVal CertifiedNonStandardHourlyRate As Global.System.Nullable(Of Decimal), ByVal FeeForChargedAllStandardHours As Global.System.Nullable(Of Decimal), ByVal TotalFee As Global.System.Nullable(Of Decimal), ByVal ChargedStandardHours As String, ByVal ChargedNonStandardHours As String, ByVal IncreaseEntitlementReason As String, ByVal IncreaseHoursReason As String, ByVal NumberofAbsences As Global.System.Nullable(Of Short), ByVal ClaimedPeriodsOf24HourCare As Global.System.Nullable(Of Short), ByVal ChargedJFAStandardHours As String, ByVal ChargedJFANonStandardHours As String, ByVal FeeForChargedJFAStandardHours As Global.System.Nullable(Of Decimal), ByVal FeeForChargedJFANonStandardHours As Global.System.Nullable(Of Decimal), ByVal FeeForAllChargedJFAHours As Global.System.Nullable(Of Decimal), ByVal TotalJFAFee As Global.System.Nullable(Of Decimal), ByVal CCBSchoolChild As String, ByVal ClaimedMultipleChildCount As Global.System.Nullable(Of Short), ByVal NominatedHours As String, ByVal AttendanceStatus As String, ByVal CCBPaymentStatus As String, ByVal JFAPaymentStatus As String, ByVal CentrelinkInterfaceStatus As String, ByVal CCBTotalFeeReduction As Global.System.Nullable(Of Decimal), ByVal CCRTotalFeeReduction As Global.System.Nullable(Of Decimal), ByVal CCBAdjustments As Global.System.Nullable(Of Decimal), ByVal CCBPayToService As Global.System.Nullable(Of Decimal), ByVal CCRPayToService As Global.System.Nullable(Of Decimal), ByVal JFATotalEntitlement As Global.System.Nullable(Of Decimal), ByVal JFAAdjustments As Global.System.Nullable(Of Decimal), ByVal JFAPayToService As Global.System.Nullable(Of Decimal), ByVal CCBTotalHours As String, ByVal JFATotalHours As String, ByVal CCBType As String, ByVal CCBMethod As String, ByVal CCBPercentage As Global.System.Nullable(Of Decimal), ByVal CCBStandardHoursFeeReduction As Global.System.Nullable(Of Decimal), ByVal CCBNonStandardHoursFeeReduction As Global.System.Nullable(Of Decimal), ByVal CCBStandardHours As String, ByVal CCBNonStandardHours As String, ByVal CCBCalculationDetails As String, ByVal CCBIneligible As String, ByVal CCBIneligibleReason As String, ByVal CCBLDCPartTimeRate As Global.System.Nullable(Of Decimal), ByVal CCBNumberofAbsencesPaid As Global.System.Nullable(Of Short), ByVal CCBPeriodof24HourCarePaid As Global.System.Nullable(Of Short), ByVal CCBMultipleChildCount As Global.System.Nullable(Of Short), ByVal JFAStandardHoursEntitlement As Global.System.Nullable(Of Decimal), ByVal JFANonStandardHoursEntitlement As Global.System.Nullable(Of Decimal), ByVal JFAStandardHours As String, ByVal JFANonStandardHours As String, ByVal JFACalculationDetails As String, ByVal JFAIneligible As String, ByVal JFAIneligibleReason As String, ByVal YTDAbsences As Global.System.Nullable(Of Short), ByVal CentrelinkProcessedDate As Global.System.Nullable(Of Date), ByVal CCBRecovery As String, ByVal DateUploaded As Global.System.Nullable(Of Date), ByVal RecoveryPlanDate As Global.System.Nullable(Of Date), ByVal ModifiedOn As Global.System.Nullable(Of Date), ByVal ModifiedBy As String, ByVal Original_ID As Integer, ByVal Original_ChgDate As Global.System.Nullable(Of Date), ByVal Original_ChgUser As Global.System.Nullable(Of Short), ByVal Original_CCBApprovalId As String, ByVal Original_FaCSIAEnrolmentID As String, ByVal Original_FaCSIAAttendanceID As String, ByVal Original_ServiceProviderAttendanceReference As String, ByVal Original_ServiceProviderAttendanceBatchNumber As String, ByVal Original_WeekEnding As Global.System.Nullable(Of Date), ByVal Original_ServiceExempt As String, ByVal Original_FeeForChargedStandardHours As Global.System.Nullable(Of Decimal), ByVal Original_FeeForChargedNonStandardHours As Global.System.Nullable(Of Decimal), ByVal Original_CertifiedStandardHourlyRate As Global.System.Nullable(Of Decimal), ByVal Original_CertifiedNonStandardHourlyRate As Global.System.Nullable(Of Decimal), ByVal Original_FeeForChargedAllStandardHours As Global.System.Nullable(Of Decimal), ByVal Original_TotalFee As Global.System.Nullable(Of Decimal), ByVal Original_ChargedStandardHours As String, ByVal Original_ChargedNonStandardHours As String, ByVal Original_IncreaseEntitlementReason As String, ByVal Original_IncreaseHoursReason As String, ByVal Original_NumberofAbsences As Global.System.Nullable(Of Short), ByVal Original_ClaimedPeriodsOf24HourCare As Global.System.Nullable(Of Short), ByVal Original_ChargedJFAStandardHours As String, ByVal Original_ChargedJFANonStandardHours As String, ByVal Original_FeeForChargedJFAStandardHours As Global.System.Nullable(Of Decimal), ByVal Original_FeeForChargedJFANonStandardHours As Global.System.Nullable(Of Decimal), ByVal Original_FeeForAllChargedJFAHours As Global.System.Nullable(Of Decimal), ByVal Original_TotalJFAFee As Global.System.Nullable(Of Decimal), ByVal Original_CCBSchoolChild As String, ByVal Original_ClaimedMultipleChildCount As Global.System.Nullable(Of Short), ByVal Original_NominatedHours As String, ByVal Original_AttendanceStatus As String, ByVal Original_CCBPaymentStatus As String, ByVal Original_JFAPaymentStatus As String, ByVal Original_CentrelinkInterfaceStatus As String, ByVal Original_CCBTotalFeeReduction As Global.System.Nullable(Of Decimal), ByVal Original_CCRTotalFeeReduction As Global.System.Nullable(Of Decimal), ByVal Original_CCBAdjustments As Global.System.Nullable(Of Decimal), ByVal Original_CCBPayToService As Global.System.Nullable(Of Decimal), ByVal Original_CCRPayToService As Global.System.Nullable(Of Decimal), ByVal Original_JFATotalEntitlement As Global.System.Nullable(Of Decimal), ByVal Original_JFAAdjustments As Global.System.Nullable(Of Decimal), ByVal Original_JFAPayToService As Global.System.Nullable(Of Decimal), ByVal Original_CCBTotalHours As String, ByVal Original_JFATotalHours As String, ByVal Original_CCBType As String, ByVal Original_CCBMethod As String, ByVal Original_CCBPercentage As Global.System.Nullable(Of Decimal), ByVal Original_CCBStandardHoursFeeReduction As Global.System.Nullable(Of Decimal), ByVal Original_CCBNonStandardHoursFeeReduction As Global.System.Nullable(Of Decimal), ByVal Original_CCBStandardHours As String, ByVal Original_CCBNonStandardHours As String, ByVal Original_CCBCalculationDetails As String, ByVal Original_CCBIneligible As String, ByVal Original_CCBIneligibleReason As String, ByVal Original_CCBLDCPartTimeRate As Global.System.Nullable(Of Decimal), ByVal Original_CCBNumberofAbsencesPaid As Global.System.Nullable(Of Short), ByVal Original_CCBPeriodof24HourCarePaid As Global.System.Nullable(Of Short), ByVal Original_CCBMultipleChildCount As Global.System.Nullable(Of Short), ByVal Original_JFAStandardHoursEntitlement As Global.System.Nullable(Of Decimal), ByVal Original_JFANonStandardHoursEntitlement As Global.System.Nullable(Of Decimal), ByVal Original_JFAStandardHours As String, ByVal Original_JFANonStandardHours As String, ByVal Original_JFACalculationDetails As String, ByVal Original_JFAIneligible As String, ByVal Original_JFAIneligibleReason As String, ByVal Original_YTDAbsences As Global.System.Nullable(Of Short), ByVal Original_CentrelinkProcessedDate As Global.System.Nullable(Of Date), ByVal Original_CCBRecovery As String, ByVal Original_DateUploaded As Global.System.Nullable(Of Date), ByVal Original_RecoveryPlanDate As Global.System.Nullable(Of Date), ByVal Original_ModifiedOn As Global.System.Nullable(Of Date), ByVal Original_ModifiedBy As String) As Integer
            If (ChgDate.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(0).Value = CType(ChgDate.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(0).Value = Global.System.DBNull.Value
            End If
            If (ChgUser.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(1).Value = CType(ChgUser.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(1).Value = Global.System.DBNull.Value
            End If
            If (CCBApprovalId Is Nothing) Then
                Throw New Global.System.ArgumentNullException("CCBApprovalId")
            Else
                Me.Adapter.UpdateCommand.Parameters(2).Value = CType(CCBApprovalId,String)
            End If
            If (FaCSIAEnrolmentID Is Nothing) Then
                Throw New Global.System.ArgumentNullException("FaCSIAEnrolmentID")
            Else
                Me.Adapter.UpdateCommand.Parameters(3).Value = CType(FaCSIAEnrolmentID,String)
            End If
            If (FaCSIAAttendanceID Is Nothing) Then
                Throw New Global.System.ArgumentNullException("FaCSIAAttendanceID")
            Else
                Me.Adapter.UpdateCommand.Parameters(4).Value = CType(FaCSIAAttendanceID,String)
            End If
            If (ServiceProviderAttendanceReference Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(5).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(5).Value = CType(ServiceProviderAttendanceReference,String)
            End If
            If (ServiceProviderAttendanceBatchNumber Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(6).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(6).Value = CType(ServiceProviderAttendanceBatchNumber,String)
            End If
            If (WeekEnding.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(7).Value = CType(WeekEnding.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(7).Value = Global.System.DBNull.Value
            End If
            If (ServiceExempt Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(8).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(8).Value = CType(ServiceExempt,String)
            End If
            If (FeeForChargedStandardHours.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(9).Value = CType(FeeForChargedStandardHours.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(9).Value = Global.System.DBNull.Value
            End If
            If (FeeForChargedNonStandardHours.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(10).Value = CType(FeeForChargedNonStandardHours.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(10).Value = Global.System.DBNull.Value
            End If
            If (CertifiedStandardHourlyRate.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(11).Value = CType(CertifiedStandardHourlyRate.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(11).Value = Global.System.DBNull.Value
            End If
            If (CertifiedNonStandardHourlyRate.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(12).Value = CType(CertifiedNonStandardHourlyRate.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(12).Value = Global.System.DBNull.Value
            End If
            If (FeeForChargedAllStandardHours.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(13).Value = CType(FeeForChargedAllStandardHours.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(13).Value = Global.System.DBNull.Value
            End If
            If (TotalFee.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(14).Value = CType(TotalFee.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(14).Value = Global.System.DBNull.Value
            End If
            If (ChargedStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(15).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(15).Value = CType(ChargedStandardHours,String)
            End If
            If (ChargedNonStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(16).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(16).Value = CType(ChargedNonStandardHours,String)
            End If
            If (IncreaseEntitlementReason Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(17).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(17).Value = CType(IncreaseEntitlementReason,String)
            End If
            If (IncreaseHoursReason Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(18).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(18).Value = CType(IncreaseHoursReason,String)
            End If
            If (NumberofAbsences.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(19).Value = CType(NumberofAbsences.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(19).Value = Global.System.DBNull.Value
            End If
            If (ClaimedPeriodsOf24HourCare.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(20).Value = CType(ClaimedPeriodsOf24HourCare.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(20).Value = Global.System.DBNull.Value
            End If
            If (ChargedJFAStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(21).Value = CType(ChargedJFAStandardHours,String)
            End If
            If (ChargedJFANonStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(22).Value = CType(ChargedJFANonStandardHours,String)
            End If
            If (FeeForChargedJFAStandardHours.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(23).Value = CType(FeeForChargedJFAStandardHours.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(23).Value = Global.System.DBNull.Value
            End If
            If (FeeForChargedJFANonStandardHours.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(24).Value = CType(FeeForChargedJFANonStandardHours.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(24).Value = Global.System.DBNull.Value
            End If
            If (FeeForAllChargedJFAHours.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(25).Value = CType(FeeForAllChargedJFAHours.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(25).Value = Global.System.DBNull.Value
            End If
            If (TotalJFAFee.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(26).Value = CType(TotalJFAFee.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(26).Value = Global.System.DBNull.Value
            End If
            If (CCBSchoolChild Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(27).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(27).Value = CType(CCBSchoolChild,String)
            End If
            If (ClaimedMultipleChildCount.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(28).Value = CType(ClaimedMultipleChildCount.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(28).Value = Global.System.DBNull.Value
            End If
            If (NominatedHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(29).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(29).Value = CType(NominatedHours,String)
            End If
            If (AttendanceStatus Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(30).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(30).Value = CType(AttendanceStatus,String)
            End If
            If (CCBPaymentStatus Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(31).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(31).Value = CType(CCBPaymentStatus,String)
            End If
            If (JFAPaymentStatus Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(32).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(32).Value = CType(JFAPaymentStatus,String)
            End If
            If (CentrelinkInterfaceStatus Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(33).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(33).Value = CType(CentrelinkInterfaceStatus,String)
            End If
            If (CCBTotalFeeReduction.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(34).Value = CType(CCBTotalFeeReduction.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(34).Value = Global.System.DBNull.Value
            End If
            If (CCRTotalFeeReduction.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(35).Value = CType(CCRTotalFeeReduction.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(35).Value = Global.System.DBNull.Value
            End If
            If (CCBAdjustments.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(36).Value = CType(CCBAdjustments.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(36).Value = Global.System.DBNull.Value
            End If
            If (CCBPayToService.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(37).Value = CType(CCBPayToService.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(37).Value = Global.System.DBNull.Value
            End If
            If (CCRPayToService.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(38).Value = CType(CCRPayToService.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(38).Value = Global.System.DBNull.Value
            End If
            If (JFATotalEntitlement.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(39).Value = CType(JFATotalEntitlement.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(39).Value = Global.System.DBNull.Value
            End If
            If (JFAAdjustments.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(40).Value = CType(JFAAdjustments.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(40).Value = Global.System.DBNull.Value
            End If
            If (JFAPayToService.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(41).Value = CType(JFAPayToService.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(41).Value = Global.System.DBNull.Value
            End If
            If (CCBTotalHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(42).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(42).Value = CType(CCBTotalHours,String)
            End If
            If (JFATotalHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(43).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(43).Value = CType(JFATotalHours,String)
            End If
            If (CCBType Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(44).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(44).Value = CType(CCBType,String)
            End If
            If (CCBMethod Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(45).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(45).Value = CType(CCBMethod,String)
            End If
            If (CCBPercentage.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(46).Value = CType(CCBPercentage.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(46).Value = Global.System.DBNull.Value
            End If
            If (CCBStandardHoursFeeReduction.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(47).Value = CType(CCBStandardHoursFeeReduction.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(47).Value = Global.System.DBNull.Value
            End If
            If (CCBNonStandardHoursFeeReduction.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(48).Value = CType(CCBNonStandardHoursFeeReduction.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(48).Value = Global.System.DBNull.Value
            End If
            If (CCBStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(49).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(49).Value = CType(CCBStandardHours,String)
            End If
            If (CCBNonStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(50).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(50).Value = CType(CCBNonStandardHours,String)
            End If
            If (CCBCalculationDetails Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(51).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(51).Value = CType(CCBCalculationDetails,String)
            End If
            If (CCBIneligible Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(52).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(52).Value = CType(CCBIneligible,String)
            End If
            If (CCBIneligibleReason Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(53).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(53).Value = CType(CCBIneligibleReason,String)
            End If
            If (CCBLDCPartTimeRate.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(54).Value = CType(CCBLDCPartTimeRate.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(54).Value = Global.System.DBNull.Value
            End If
            If (CCBNumberofAbsencesPaid.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(55).Value = CType(CCBNumberofAbsencesPaid.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(55).Value = Global.System.DBNull.Value
            End If
            If (CCBPeriodof24HourCarePaid.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(56).Value = CType(CCBPeriodof24HourCarePaid.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(56).Value = Global.System.DBNull.Value
            End If
            If (CCBMultipleChildCount.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(57).Value = CType(CCBMultipleChildCount.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(57).Value = Global.System.DBNull.Value
            End If
            If (JFAStandardHoursEntitlement.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(58).Value = CType(JFAStandardHoursEntitlement.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(58).Value = Global.System.DBNull.Value
            End If
            If (JFANonStandardHoursEntitlement.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(59).Value = CType(JFANonStandardHoursEntitlement.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(59).Value = Global.System.DBNull.Value
            End If
            If (JFAStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(60).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(60).Value = CType(JFAStandardHours,String)
            End If
            If (JFANonStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(61).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(61).Value = CType(JFANonStandardHours,String)
            End If
            If (JFACalculationDetails Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(62).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(62).Value = CType(JFACalculationDetails,String)
            End If
            If (JFAIneligible Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(63).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(63).Value = CType(JFAIneligible,String)
            End If
            If (JFAIneligibleReason Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(64).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(64).Value = CType(JFAIneligibleReason,String)
            End If
            If (YTDAbsences.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(65).Value = CType(YTDAbsences.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(65).Value = Global.System.DBNull.Value
            End If
            If (CentrelinkProcessedDate.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(66).Value = CType(CentrelinkProcessedDate.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(66).Value = Global.System.DBNull.Value
            End If
            If (CCBRecovery Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(67).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(67).Value = CType(CCBRecovery,String)
            End If
            If (DateUploaded.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(68).Value = CType(DateUploaded.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(68).Value = Global.System.DBNull.Value
            End If
            If (RecoveryPlanDate.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(69).Value = CType(RecoveryPlanDate.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(69).Value = Global.System.DBNull.Value
            End If
            If (ModifiedOn.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(70).Value = CType(ModifiedOn.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(70).Value = Global.System.DBNull.Value
            End If
            If (ModifiedBy Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(71).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(71).Value = CType(ModifiedBy,String)
            End If
            Me.Adapter.UpdateCommand.Parameters(72).Value = CType(Original_ID,Integer)
            If (Original_ChgDate.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(73).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(74).Value = CType(Original_ChgDate.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(73).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(74).Value = Global.System.DBNull.Value
            End If
            If (Original_ChgUser.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(75).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(76).Value = CType(Original_ChgUser.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(75).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(76).Value = Global.System.DBNull.Value
            End If
            If (Original_CCBApprovalId Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_CCBApprovalId")
            Else
                Me.Adapter.UpdateCommand.Parameters(77).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(78).Value = CType(Original_CCBApprovalId,String)
            End If
            If (Original_FaCSIAEnrolmentID Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_FaCSIAEnrolmentID")
            Else
                Me.Adapter.UpdateCommand.Parameters(79).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(80).Value = CType(Original_FaCSIAEnrolmentID,String)
            End If
            If (Original_FaCSIAAttendanceID Is Nothing) Then
                Throw New Global.System.ArgumentNullException("Original_FaCSIAAttendanceID")
            Else
                Me.Adapter.UpdateCommand.Parameters(81).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(82).Value = CType(Original_FaCSIAAttendanceID,String)
            End If
            If (Original_ServiceProviderAttendanceReference Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(83).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(84).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(83).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(84).Value = CType(Original_ServiceProviderAttendanceReference,String)
            End If
            If (Original_ServiceProviderAttendanceBatchNumber Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(85).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(86).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(85).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(86).Value = CType(Original_ServiceProviderAttendanceBatchNumber,String)
            End If
            If (Original_WeekEnding.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(87).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(88).Value = CType(Original_WeekEnding.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(87).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(88).Value = Global.System.DBNull.Value
            End If
            If (Original_ServiceExempt Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(89).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(90).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(89).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(90).Value = CType(Original_ServiceExempt,String)
            End If
            If (Original_FeeForChargedStandardHours.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(91).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(92).Value = CType(Original_FeeForChargedStandardHours.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(91).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(92).Value = Global.System.DBNull.Value
            End If
            If (Original_FeeForChargedNonStandardHours.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(93).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(94).Value = CType(Original_FeeForChargedNonStandardHours.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(93).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(94).Value = Global.System.DBNull.Value
            End If
            If (Original_CertifiedStandardHourlyRate.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(95).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(96).Value = CType(Original_CertifiedStandardHourlyRate.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(95).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(96).Value = Global.System.DBNull.Value
            End If
            If (Original_CertifiedNonStandardHourlyRate.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(97).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(98).Value = CType(Original_CertifiedNonStandardHourlyRate.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(97).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(98).Value = Global.System.DBNull.Value
            End If
            If (Original_FeeForChargedAllStandardHours.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(99).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(100).Value = CType(Original_FeeForChargedAllStandardHours.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(99).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(100).Value = Global.System.DBNull.Value
            End If
            If (Original_TotalFee.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(101).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(102).Value = CType(Original_TotalFee.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(101).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(102).Value = Global.System.DBNull.Value
            End If
            If (Original_ChargedStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(103).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(104).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(103).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(104).Value = CType(Original_ChargedStandardHours,String)
            End If
            If (Original_ChargedNonStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(105).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(106).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(105).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(106).Value = CType(Original_ChargedNonStandardHours,String)
            End If
            If (Original_IncreaseEntitlementReason Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(107).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(108).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(107).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(108).Value = CType(Original_IncreaseEntitlementReason,String)
            End If
            If (Original_IncreaseHoursReason Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(109).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(110).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(109).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(110).Value = CType(Original_IncreaseHoursReason,String)
            End If
            If (Original_NumberofAbsences.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(111).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(112).Value = CType(Original_NumberofAbsences.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(111).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(112).Value = Global.System.DBNull.Value
            End If
            If (Original_ClaimedPeriodsOf24HourCare.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(113).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(114).Value = CType(Original_ClaimedPeriodsOf24HourCare.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(113).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(114).Value = Global.System.DBNull.Value
            End If
            If (Original_ChargedJFAStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(115).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(116).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(115).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(116).Value = CType(Original_ChargedJFAStandardHours,String)
            End If
            If (Original_ChargedJFANonStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(117).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(118).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(117).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(118).Value = CType(Original_ChargedJFANonStandardHours,String)
            End If
            If (Original_FeeForChargedJFAStandardHours.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(119).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(120).Value = CType(Original_FeeForChargedJFAStandardHours.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(119).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(120).Value = Global.System.DBNull.Value
            End If
            If (Original_FeeForChargedJFANonStandardHours.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(121).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(122).Value = CType(Original_FeeForChargedJFANonStandardHours.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(121).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(122).Value = Global.System.DBNull.Value
            End If
            If (Original_FeeForAllChargedJFAHours.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(123).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(124).Value = CType(Original_FeeForAllChargedJFAHours.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(123).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(124).Value = Global.System.DBNull.Value
            End If
            If (Original_TotalJFAFee.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(125).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(126).Value = CType(Original_TotalJFAFee.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(125).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(126).Value = Global.System.DBNull.Value
            End If
            If (Original_CCBSchoolChild Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(127).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(128).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(127).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(128).Value = CType(Original_CCBSchoolChild,String)
            End If
            If (Original_ClaimedMultipleChildCount.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(129).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(130).Value = CType(Original_ClaimedMultipleChildCount.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(129).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(130).Value = Global.System.DBNull.Value
            End If
            If (Original_NominatedHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(131).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(132).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(131).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(132).Value = CType(Original_NominatedHours,String)
            End If
            If (Original_AttendanceStatus Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(133).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(134).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(133).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(134).Value = CType(Original_AttendanceStatus,String)
            End If
            If (Original_CCBPaymentStatus Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(135).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(136).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(135).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(136).Value = CType(Original_CCBPaymentStatus,String)
            End If
            If (Original_JFAPaymentStatus Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(137).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(138).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(137).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(138).Value = CType(Original_JFAPaymentStatus,String)
            End If
            If (Original_CentrelinkInterfaceStatus Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(139).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(140).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(139).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(140).Value = CType(Original_CentrelinkInterfaceStatus,String)
            End If
            If (Original_CCBTotalFeeReduction.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(141).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(142).Value = CType(Original_CCBTotalFeeReduction.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(141).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(142).Value = Global.System.DBNull.Value
            End If
            If (Original_CCRTotalFeeReduction.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(143).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(144).Value = CType(Original_CCRTotalFeeReduction.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(143).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(144).Value = Global.System.DBNull.Value
            End If
            If (Original_CCBAdjustments.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(145).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(146).Value = CType(Original_CCBAdjustments.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(145).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(146).Value = Global.System.DBNull.Value
            End If
            If (Original_CCBPayToService.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(147).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(148).Value = CType(Original_CCBPayToService.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(147).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(148).Value = Global.System.DBNull.Value
            End If
            If (Original_CCRPayToService.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(149).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(150).Value = CType(Original_CCRPayToService.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(149).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(150).Value = Global.System.DBNull.Value
            End If
            If (Original_JFATotalEntitlement.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(151).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(152).Value = CType(Original_JFATotalEntitlement.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(151).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(152).Value = Global.System.DBNull.Value
            End If
            If (Original_JFAAdjustments.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(153).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(154).Value = CType(Original_JFAAdjustments.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(153).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(154).Value = Global.System.DBNull.Value
            End If
            If (Original_JFAPayToService.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(155).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(156).Value = CType(Original_JFAPayToService.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(155).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(156).Value = Global.System.DBNull.Value
            End If
            If (Original_CCBTotalHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(157).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(158).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(157).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(158).Value = CType(Original_CCBTotalHours,String)
            End If
            If (Original_JFATotalHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(159).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(160).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(159).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(160).Value = CType(Original_JFATotalHours,String)
            End If
            If (Original_CCBType Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(161).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(162).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(161).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(162).Value = CType(Original_CCBType,String)
            End If
            If (Original_CCBMethod Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(163).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(164).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(163).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(164).Value = CType(Original_CCBMethod,String)
            End If
            If (Original_CCBPercentage.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(165).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(166).Value = CType(Original_CCBPercentage.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(165).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(166).Value = Global.System.DBNull.Value
            End If
            If (Original_CCBStandardHoursFeeReduction.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(167).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(168).Value = CType(Original_CCBStandardHoursFeeReduction.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(167).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(168).Value = Global.System.DBNull.Value
            End If
            If (Original_CCBNonStandardHoursFeeReduction.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(169).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(170).Value = CType(Original_CCBNonStandardHoursFeeReduction.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(169).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(170).Value = Global.System.DBNull.Value
            End If
            If (Original_CCBStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(171).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(172).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(171).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(172).Value = CType(Original_CCBStandardHours,String)
            End If
            If (Original_CCBNonStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(173).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(174).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(173).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(174).Value = CType(Original_CCBNonStandardHours,String)
            End If
            If (Original_CCBCalculationDetails Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(175).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(176).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(175).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(176).Value = CType(Original_CCBCalculationDetails,String)
            End If
            If (Original_CCBIneligible Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(177).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(178).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(177).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(178).Value = CType(Original_CCBIneligible,String)
            End If
            If (Original_CCBIneligibleReason Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(179).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(180).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(179).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(180).Value = CType(Original_CCBIneligibleReason,String)
            End If
            If (Original_CCBLDCPartTimeRate.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(181).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(182).Value = CType(Original_CCBLDCPartTimeRate.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(181).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(182).Value = Global.System.DBNull.Value
            End If
            If (Original_CCBNumberofAbsencesPaid.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(183).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(184).Value = CType(Original_CCBNumberofAbsencesPaid.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(183).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(184).Value = Global.System.DBNull.Value
            End If
            If (Original_CCBPeriodof24HourCarePaid.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(185).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(186).Value = CType(Original_CCBPeriodof24HourCarePaid.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(185).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(186).Value = Global.System.DBNull.Value
            End If
            If (Original_CCBMultipleChildCount.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(187).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(188).Value = CType(Original_CCBMultipleChildCount.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(187).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(188).Value = Global.System.DBNull.Value
            End If
            If (Original_JFAStandardHoursEntitlement.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(189).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(190).Value = CType(Original_JFAStandardHoursEntitlement.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(189).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(190).Value = Global.System.DBNull.Value
            End If
            If (Original_JFANonStandardHoursEntitlement.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(191).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(192).Value = CType(Original_JFANonStandardHoursEntitlement.Value,Decimal)
            Else
                Me.Adapter.UpdateCommand.Parameters(191).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(192).Value = Global.System.DBNull.Value
            End If
            If (Original_JFAStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(193).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(194).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(193).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(194).Value = CType(Original_JFAStandardHours,String)
            End If
            If (Original_JFANonStandardHours Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(195).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(196).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(195).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(196).Value = CType(Original_JFANonStandardHours,String)
            End If
            If (Original_JFACalculationDetails Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(197).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(198).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(197).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(198).Value = CType(Original_JFACalculationDetails,String)
            End If
            If (Original_JFAIneligible Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(199).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(200).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(199).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(200).Value = CType(Original_JFAIneligible,String)
            End If
            If (Original_JFAIneligibleReason Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(201).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(202).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(201).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(202).Value = CType(Original_JFAIneligibleReason,String)
            End If
            If (Original_YTDAbsences.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(203).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(204).Value = CType(Original_YTDAbsences.Value,Short)
            Else
                Me.Adapter.UpdateCommand.Parameters(203).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(204).Value = Global.System.DBNull.Value
            End If
            If (Original_CentrelinkProcessedDate.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(205).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(206).Value = CType(Original_CentrelinkProcessedDate.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(205).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(206).Value = Global.System.DBNull.Value
            End If
            If (Original_CCBRecovery Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(207).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(208).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(207).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(208).Value = CType(Original_CCBRecovery,String)
            End If
            If (Original_DateUploaded.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(209).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(210).Value = CType(Original_DateUploaded.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(209).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(210).Value = Global.System.DBNull.Value
            End If
            If (Original_RecoveryPlanDate.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(211).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(212).Value = CType(Original_RecoveryPlanDate.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(211).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(212).Value = Global.System.DBNull.Value
            End If
            If (Original_ModifiedOn.HasValue = true) Then
                Me.Adapter.UpdateCommand.Parameters(213).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(214).Value = CType(Original_ModifiedOn.Value,Date)
            Else
                Me.Adapter.UpdateCommand.Parameters(213).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(214).Value = Global.System.DBNull.Value
            End If
            If (Original_ModifiedBy Is Nothing) Then
                Me.Adapter.UpdateCommand.Parameters(215).Value = CType(1,Object)
                Me.Adapter.UpdateCommand.Parameters(216).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.UpdateCommand.Parameters(215).Value = CType(0,Object)
                Me.Adapter.UpdateCommand.Parameters(216).Value = CType(Original_ModifiedBy,String)
            End If
            Dim previousConnectionState As Global.System.Data.ConnectionState = Me.Adapter.UpdateCommand.Connection.State
            If ((Me.Adapter.UpdateCommand.Connection.State And Global.System.Data.ConnectionState.Open)  _
                        <> Global.System.Data.ConnectionState.Open) Then
                Me.Adapter.UpdateCommand.Connection.Open
            End If
            Try 
                Dim returnValue As Integer = Me.Adapter.UpdateCommand.ExecuteNonQuery
                Return returnValue
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    Me.Adapter.UpdateCommand.Connection.Close
                End If
            End Try
        End Function
    End Class
    
End Namespace
