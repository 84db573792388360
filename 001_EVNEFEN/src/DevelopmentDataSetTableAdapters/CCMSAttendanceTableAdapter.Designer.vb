Option Strict Off
Option Explicit On

Namespace DevelopmentDataSetTableAdapters
    
    Partial Public Class CCMSAttendanceTableAdapter
        Inherits Global.System.ComponentModel.Component
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         Global.System.ComponentModel.DataObjectMethodAttribute(Global.System.ComponentModel.DataObjectMethodType.Insert, true)>  _
        Public Overloads Overridable Function Insert(ByVal ChgDate As Global.System.Nullable(Of Date), ByVal ChgUser As Global.System.Nullable(Of Short), ByVal CCBApprovalId As String, ByVal FaCSIAEnrolmentID As String, ByVal FaCSIAAttendanceID As String, ByVal ServiceProviderAttendanceReference As String, ByVal ServiceProviderAttendanceBatchNumber As String, ByVal WeekEnding As Global.System.Nullable(Of Date), ByVal ServiceExempt As String, ByVal FeeForChargedStandardHours As Global.System.Nullable(Of Decimal), ByVal FeeForChargedNonStandardHours As Global.System.Nullable(Of Decimal), ByVal CertifiedStandardHourlyRate As Global.System.Nullable(Of Decimal), ByVal CertifiedNonStandardHourlyRate As Global.System.Nullable(Of Decimal), ByVal FeeForChargedAllStandardHours As Global.System.Nullable(Of Decimal), ByVal TotalFee As Global.System.Nullable(Of Decimal), ByVal ChargedStandardHours As String, ByVal ChargedNonStandardHours As String, ByVal IncreaseEntitlementReason As String, ByVal IncreaseHoursReason As String, ByVal NumberofAbsences As Global.System.Nullable(Of Short), ByVal ClaimedPeriodsOf24HourCare As Global.System.Nullable(Of Short), ByVal ChargedJFAStandardHours As String, ByVal ChargedJFANonStandardHours As String, ByVal FeeForChargedJFAStandardHours As Global.System.Nullable(Of Decimal), ByVal FeeForChargedJFANonStandardHours As Global.System.Nullable(Of Decimal), ByVal FeeForAllChargedJFAHours As Global.System.Nullable(Of Decimal), ByVal TotalJFAFee As Global.System.Nullable(Of Decimal), ByVal CCBSchoolChild As String, ByVal ClaimedMultipleChildCount As Global.System.Nullable(Of Short), ByVal NominatedHours As String, ByVal AttendanceStatus As String, ByVal CCBPaymentStatus As String, ByVal JFAPaymentStatus As String, ByVal CentrelinkInterfaceStatus As String, ByVal CCBTotalFeeReduction As Global.System.Nullable(Of Decimal), ByVal CCRTotalFeeReduction As Global.System.Nullable(Of Decimal), ByVal CCBAdjustments As Global.System.Nullable(Of Decimal), ByVal CCBPayToService As Global.System.Nullable(Of Decimal), ByVal CCRPayToService As Global.System.Nullable(Of Decimal), ByVal JFATotalEntitlement As Global.System.Nullable(Of Decimal), ByVal JFAAdjustments As Global.System.Nullable(Of Decimal), ByVal JFAPayToService As Global.System.Nullable(Of Decimal), ByVal CCBTotalHours As String, ByVal JFATotalHours As String, ByVal CCBType As String, ByVal CCBMethod As String, ByVal CCBPercentage As Global.System.Nullable(Of Decimal), ByVal CCBStandardHoursFeeReduction As Global.System.Nullable(Of Decimal), ByVal CCBNonStandardHoursFeeReduction As Global.System.Nullable(Of Decimal), ByVal CCBStandardHours As String, ByVal CCBNonStandardHours As String, ByVal CCBCalculationDetails As String, ByVal CCBIneligible As String, ByVal CCBIneligibleReason As String, ByVal CCBLDCPartTimeRate As Global.System.Nullable(Of Decimal), ByVal CCBNumberofAbsencesPaid As Global.System.Nullable(Of Short), ByVal CCBPeriodof24HourCarePaid As Global.System.Nullable(Of Short), ByVal CCBMultipleChildCount As Global.System.Nullable(Of Short), ByVal JFAStandardHoursEntitlement As Global.System.Nullable(Of Decimal), ByVal JFANonStandardHoursEntitlement As Global.System.Nullable(Of Decimal), ByVal JFAStandardHours As String, ByVal JFANonStandardHours As String, ByVal JFACalculationDetails As String, ByVal JFAIneligible As String, ByVal JFAIneligibleReason As String, ByVal YTDAbsences As Global.System.Nullable(Of Short), ByVal CentrelinkProcessedDate As Global.System.Nullable(Of Date), ByVal CCBRecovery As String, ByVal DateUploaded As Global.System.Nullable(Of Date), ByVal RecoveryPlanDate As Global.System.Nullable(Of Date), ByVal ModifiedOn As Global.System.Nullable(Of Date), ByVal ModifiedBy As String) As Integer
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
            If (CCBApprovalId Is Nothing) Then
                Throw New Global.System.ArgumentNullException("CCBApprovalId")
            Else
                Me.Adapter.InsertCommand.Parameters(2).Value = CType(CCBApprovalId,String)
            End If
            If (FaCSIAEnrolmentID Is Nothing) Then
                Throw New Global.System.ArgumentNullException("FaCSIAEnrolmentID")
            Else
                Me.Adapter.InsertCommand.Parameters(3).Value = CType(FaCSIAEnrolmentID,String)
            End If
            If (FaCSIAAttendanceID Is Nothing) Then
                Throw New Global.System.ArgumentNullException("FaCSIAAttendanceID")
            Else
                Me.Adapter.InsertCommand.Parameters(4).Value = CType(FaCSIAAttendanceID,String)
            End If
            If (ServiceProviderAttendanceReference Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(5).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(5).Value = CType(ServiceProviderAttendanceReference,String)
            End If
            If (ServiceProviderAttendanceBatchNumber Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(6).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(6).Value = CType(ServiceProviderAttendanceBatchNumber,String)
            End If
            If (WeekEnding.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(7).Value = CType(WeekEnding.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(7).Value = Global.System.DBNull.Value
            End If
            If (ServiceExempt Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(8).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(8).Value = CType(ServiceExempt,String)
            End If
            If (FeeForChargedStandardHours.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(9).Value = CType(FeeForChargedStandardHours.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(9).Value = Global.System.DBNull.Value
            End If
            If (FeeForChargedNonStandardHours.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(10).Value = CType(FeeForChargedNonStandardHours.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(10).Value = Global.System.DBNull.Value
            End If
            If (CertifiedStandardHourlyRate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(11).Value = CType(CertifiedStandardHourlyRate.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(11).Value = Global.System.DBNull.Value
            End If
            If (CertifiedNonStandardHourlyRate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(12).Value = CType(CertifiedNonStandardHourlyRate.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(12).Value = Global.System.DBNull.Value
            End If
            If (FeeForChargedAllStandardHours.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(13).Value = CType(FeeForChargedAllStandardHours.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(13).Value = Global.System.DBNull.Value
            End If
            If (TotalFee.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(14).Value = CType(TotalFee.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(14).Value = Global.System.DBNull.Value
            End If
            If (ChargedStandardHours Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(15).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(15).Value = CType(ChargedStandardHours,String)
            End If
            If (ChargedNonStandardHours Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(16).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(16).Value = CType(ChargedNonStandardHours,String)
            End If
            If (IncreaseEntitlementReason Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(17).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(17).Value = CType(IncreaseEntitlementReason,String)
            End If
            If (IncreaseHoursReason Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(18).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(18).Value = CType(IncreaseHoursReason,String)
            End If
            If (NumberofAbsences.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(19).Value = CType(NumberofAbsences.Value,Short)
            Else
                Me.Adapter.InsertCommand.Parameters(19).Value = Global.System.DBNull.Value
            End If
            If (ClaimedPeriodsOf24HourCare.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(20).Value = CType(ClaimedPeriodsOf24HourCare.Value,Short)
            Else
                Me.Adapter.InsertCommand.Parameters(20).Value = Global.System.DBNull.Value
            End If
            If (ChargedJFAStandardHours Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(21).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(21).Value = CType(ChargedJFAStandardHours,String)
            End If
            If (ChargedJFANonStandardHours Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(22).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(22).Value = CType(ChargedJFANonStandardHours,String)
            End If
            If (FeeForChargedJFAStandardHours.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(23).Value = CType(FeeForChargedJFAStandardHours.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(23).Value = Global.System.DBNull.Value
            End If
            If (FeeForChargedJFANonStandardHours.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(24).Value = CType(FeeForChargedJFANonStandardHours.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(24).Value = Global.System.DBNull.Value
            End If
            If (FeeForAllChargedJFAHours.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(25).Value = CType(FeeForAllChargedJFAHours.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(25).Value = Global.System.DBNull.Value
            End If
            If (TotalJFAFee.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(26).Value = CType(TotalJFAFee.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(26).Value = Global.System.DBNull.Value
            End If
            If (CCBSchoolChild Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(27).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(27).Value = CType(CCBSchoolChild,String)
            End If
            If (ClaimedMultipleChildCount.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(28).Value = CType(ClaimedMultipleChildCount.Value,Short)
            Else
                Me.Adapter.InsertCommand.Parameters(28).Value = Global.System.DBNull.Value
            End If
            If (NominatedHours Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(29).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(29).Value = CType(NominatedHours,String)
            End If
            If (AttendanceStatus Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(30).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(30).Value = CType(AttendanceStatus,String)
            End If
            If (CCBPaymentStatus Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(31).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(31).Value = CType(CCBPaymentStatus,String)
            End If
            If (JFAPaymentStatus Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(32).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(32).Value = CType(JFAPaymentStatus,String)
            End If
            If (CentrelinkInterfaceStatus Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(33).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(33).Value = CType(CentrelinkInterfaceStatus,String)
            End If
            If (CCBTotalFeeReduction.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(34).Value = CType(CCBTotalFeeReduction.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(34).Value = Global.System.DBNull.Value
            End If
            If (CCRTotalFeeReduction.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(35).Value = CType(CCRTotalFeeReduction.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(35).Value = Global.System.DBNull.Value
            End If
            If (CCBAdjustments.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(36).Value = CType(CCBAdjustments.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(36).Value = Global.System.DBNull.Value
            End If
            If (CCBPayToService.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(37).Value = CType(CCBPayToService.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(37).Value = Global.System.DBNull.Value
            End If
            If (CCRPayToService.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(38).Value = CType(CCRPayToService.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(38).Value = Global.System.DBNull.Value
            End If
            If (JFATotalEntitlement.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(39).Value = CType(JFATotalEntitlement.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(39).Value = Global.System.DBNull.Value
            End If
            If (JFAAdjustments.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(40).Value = CType(JFAAdjustments.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(40).Value = Global.System.DBNull.Value
            End If
            If (JFAPayToService.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(41).Value = CType(JFAPayToService.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(41).Value = Global.System.DBNull.Value
            End If
            If (CCBTotalHours Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(42).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(42).Value = CType(CCBTotalHours,String)
            End If
            If (JFATotalHours Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(43).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(43).Value = CType(JFATotalHours,String)
            End If
            If (CCBType Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(44).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(44).Value = CType(CCBType,String)
            End If
            If (CCBMethod Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(45).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(45).Value = CType(CCBMethod,String)
            End If
            If (CCBPercentage.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(46).Value = CType(CCBPercentage.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(46).Value = Global.System.DBNull.Value
            End If
            If (CCBStandardHoursFeeReduction.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(47).Value = CType(CCBStandardHoursFeeReduction.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(47).Value = Global.System.DBNull.Value
            End If
            If (CCBNonStandardHoursFeeReduction.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(48).Value = CType(CCBNonStandardHoursFeeReduction.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(48).Value = Global.System.DBNull.Value
            End If
            If (CCBStandardHours Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(49).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(49).Value = CType(CCBStandardHours,String)
            End If
            If (CCBNonStandardHours Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(50).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(50).Value = CType(CCBNonStandardHours,String)
            End If
            If (CCBCalculationDetails Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(51).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(51).Value = CType(CCBCalculationDetails,String)
            End If
            If (CCBIneligible Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(52).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(52).Value = CType(CCBIneligible,String)
            End If
            If (CCBIneligibleReason Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(53).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(53).Value = CType(CCBIneligibleReason,String)
            End If
            If (CCBLDCPartTimeRate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(54).Value = CType(CCBLDCPartTimeRate.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(54).Value = Global.System.DBNull.Value
            End If
            If (CCBNumberofAbsencesPaid.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(55).Value = CType(CCBNumberofAbsencesPaid.Value,Short)
            Else
                Me.Adapter.InsertCommand.Parameters(55).Value = Global.System.DBNull.Value
            End If
            If (CCBPeriodof24HourCarePaid.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(56).Value = CType(CCBPeriodof24HourCarePaid.Value,Short)
            Else
                Me.Adapter.InsertCommand.Parameters(56).Value = Global.System.DBNull.Value
            End If
            If (CCBMultipleChildCount.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(57).Value = CType(CCBMultipleChildCount.Value,Short)
            Else
                Me.Adapter.InsertCommand.Parameters(57).Value = Global.System.DBNull.Value
            End If
            If (JFAStandardHoursEntitlement.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(58).Value = CType(JFAStandardHoursEntitlement.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(58).Value = Global.System.DBNull.Value
            End If
            If (JFANonStandardHoursEntitlement.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(59).Value = CType(JFANonStandardHoursEntitlement.Value,Decimal)
            Else
                Me.Adapter.InsertCommand.Parameters(59).Value = Global.System.DBNull.Value
            End If
            If (JFAStandardHours Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(60).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(60).Value = CType(JFAStandardHours,String)
            End If
            If (JFANonStandardHours Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(61).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(61).Value = CType(JFANonStandardHours,String)
            End If
            If (JFACalculationDetails Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(62).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(62).Value = CType(JFACalculationDetails,String)
            End If
            If (JFAIneligible Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(63).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(63).Value = CType(JFAIneligible,String)
            End If
            If (JFAIneligibleReason Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(64).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(64).Value = CType(JFAIneligibleReason,String)
            End If
            If (YTDAbsences.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(65).Value = CType(YTDAbsences.Value,Short)
            Else
                Me.Adapter.InsertCommand.Parameters(65).Value = Global.System.DBNull.Value
            End If
            If (CentrelinkProcessedDate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(66).Value = CType(CentrelinkProcessedDate.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(66).Value = Global.System.DBNull.Value
            End If
            If (CCBRecovery Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(67).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(67).Value = CType(CCBRecovery,String)
            End If
            If (DateUploaded.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(68).Value = CType(DateUploaded.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(68).Value = Global.System.DBNull.Value
            End If
            If (RecoveryPlanDate.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(69).Value = CType(RecoveryPlanDate.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(69).Value = Global.System.DBNull.Value
            End If
            If (ModifiedOn.HasValue = true) Then
                Me.Adapter.InsertCommand.Parameters(70).Value = CType(ModifiedOn.Value,Date)
            Else
                Me.Adapter.InsertCommand.Parameters(70).Value = Global.System.DBNull.Value
            End If
            If (ModifiedBy Is Nothing) Then
                Me.Adapter.InsertCommand.Parameters(71).Value = Global.System.DBNull.Value
            Else
                Me.Adapter.InsertCommand.Parameters(71).Value = CType(ModifiedBy,String)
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
