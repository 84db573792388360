' Computes the weekly childcare subsidy (CCB), JET and CCR amounts for one summary DataRow and
' writes every result back into that row's columns. A row is only processed when it has no
' attendance ID and, for OSHC centres, no BSC, ASC or VAC attendance ID either. Special-reason or
' estimate rows get the full net fee as their subsidy. Other rows get the lesser of the net fee
' and an hours × standard rate × percentage formula, split across the BSC, ASC and VAC sessions
' for OSHC centres. JET amounts are then derived from what CCB leaves unpaid, and CCR from what
' both leave unpaid. The centre type comes from the shared clsCentreDetails, so it must be set
' before the call.
Option Explicit On

Imports System.Data.SqlClient

Imports KindyManager.Reports
Imports KindyManager.Services
Imports EVNEFEN.APIClient
Imports EVNEFEN.Models

Partial Module modCCBCalc
    ''' <summary>
    ''' The row is updated in place. Some columns are read through NumCheck, DecCheck, BoolCheck or
    ''' dbNullCheck, but others, such as WeeklyFee and the surcharge and credit columns, are
    ''' combined directly, so they need numeric values. The CCB amounts must be written before the
    ''' CCR step, because CCR reads them back from the row.
    ''' </summary>
    Public Sub CalculateCCB(ByRef SummaryRecord As DataRow)
        ' --- Amendment History ---
        ' 2020-02-24 Param 38 changes
        ' 2020-05-29 Param 20 changes
        If dbNullCheck(SummaryRecord!AttendanceID) <= "" Then
            ' For OSHC centres, a session-level attendance ID on any of BSC, ASC or VAC also skips
            ' all work, because this Then branch is empty.
            If clsCentreDetails.CentreType = TypeOfCentre.OSHC AndAlso (dbNullCheck(SummaryRecord!AttendanceIDBSC) > "" Or dbNullCheck(SummaryRecord!AttendanceIDASC) > "" Or dbNullCheck(SummaryRecord!AttendanceIDVAC) > "") Then
            Else
                ' Special-reason or estimated rows bypass the hourly formula. Each CCB amount
                ' equals its net fee (fee plus subsidisable surcharges minus subsidisable
                ' credits), e.g. fee 100, surcharges 10, credits 5 gives 105. All JET, loading and
                ' percentage fields are zeroed.
                If NumCheck(SummaryRecord!CCBSpecialReason) > 0 OrElse BoolCheck(SummaryRecord!EstimateGCCB) Then
                    SummaryRecord!CCBAmountBSC = SummaryRecord!WeeklyFeeBSC + SummaryRecord!SurchargesCCBYesBSC - SummaryRecord!CreditsCCBYesBSC
                    SummaryRecord!CCBAmountASC = SummaryRecord!WeeklyFeeASC + SummaryRecord!SurchargesCCBYesASC - SummaryRecord!CreditsCCBYesASC
                    SummaryRecord!CCBAmountVAC = SummaryRecord!WeeklyFeeVAC + SummaryRecord!SurchargesCCBYesVAC - SummaryRecord!CreditsCCBYesVAC
                    SummaryRecord!CCBAmount = SummaryRecord!WeeklyFee + SummaryRecord!SurchargesCCBYes - SummaryRecord!CreditsCCBYes
                    SummaryRecord!JetAmount = 0
                    SummaryRecord!JetHours = 0
                    SummaryRecord!JetHoursBSC = 0
                    SummaryRecord!JetAmountBSC = 0
                    SummaryRecord!JetHoursASC = 0
                    SummaryRecord!JetAmountASC = 0
                    SummaryRecord!JetHoursVAC = 0
                    SummaryRecord!JetAmountVAC = 0
                    SummaryRecord!PartTimeLoading = 0
                    SummaryRecord!CCBPercentage = 0
                    ' This branch and the non-OSHC branch below reset CCMSPaymentReceived to
                    ' False; the OSHC branch leaves it as it was.
                    SummaryRecord!CCMSPaymentReceived = TriState.False
                Else
                    'STD hourly rate for specific Year & Week
                    Dim STDHour As Decimal = GetSTD(SummaryRecord!YearWeek)

                    'get maximum hours
                    Dim MaxHours As Decimal = NumCheck(SummaryRecord!NominatedCCBHours)

                    'get weekly hours
                    Dim WeeklyHours As Decimal = NumCheck(SummaryRecord!WeeklyHours)

                    ' CH is a rate multiplier. The WF* variables hold net fees and the WFB*
                    ' variables hold formula benefits, as totals or per session. Each one not set
                    ' by the branch taken stays 0, which matters for the JET caps below.
                    Dim CH As Decimal
                    Dim MinHours As Decimal
                    Dim WF As Decimal
                    Dim WFB As Decimal
                    Dim WFBSC As Decimal
                    Dim WFBBSC As Decimal
                    Dim WFASC As Decimal
                    Dim WFBASC As Decimal
                    Dim WFVAC As Decimal
                    Dim WFBVAC As Decimal

                    ' 2020-02-24 Param 38 changes
                    'Hourly Rate * 13.33 per cent (for 42 hours care)
                    If clsCentreDetails.CentreType = TypeOfCentre.FamilyDayCare Then
                        ' Family day care raises the rate by 1.3333 and caps the nominated hours
                        ' at 37.5, so 37.5 × 1.3333 ≈ 50 rate-hours at most.
                        CH = 1.3333
                        If MaxHours > 37.5 Then
                            MaxHours = 37.5
                        End If
                    Else
                        CH = 1
                    End If

                    ' OSHC hours are drawn from MaxHours in the order BSC, then ASC, then VAC,
                    ' each session taking what is left. For example, with MaxHours 20, BSC 8 and
                    ' ASC 15, the split is BSC 8, ASC 12 and VAC 0.
                    If clsCentreDetails.CentreType = TypeOfCentre.OSHC Then
                        ' School-age children are paid at 85 per cent of the formula; all others
                        ' at 100.
                        SummaryRecord!SchoolAgePercent = IIf(BoolCheck(SummaryRecord!SchoolAge), 85, 100)

                        Dim BSCHours As Decimal
                        Dim ASCHours As Decimal
                        Dim VACHours As Decimal

                        If NumCheck(SummaryRecord!WeeklyHoursBSC) > MaxHours Then
                            BSCHours = MaxHours : MaxHours = 0
                        Else
                            BSCHours = DecCheck(SummaryRecord!WeeklyHoursBSC)
                            MaxHours -= DecCheck(SummaryRecord!WeeklyHoursBSC)
                        End If

                        WFBSC = CDec(SummaryRecord!WeeklyFeeBSC + SummaryRecord!SurchargesCCBYesBSC - SummaryRecord!CreditsCCBYesBSC)
                        ' The session benefit is rate × session hours × CCBPercentage% ×
                        ' SchoolAgePercent%, rounded to cents, with no CH or part-time loading
                        ' here. For example, rate 4.00, 10 hours, 50% and 85% gives 17.00. The
                        ' smaller of this and the net session fee becomes the session CCB.
                        WFBBSC = Math.Round(STDHour * BSCHours * (DecCheck(SummaryRecord!CCBPercentage) / 100) * (DecCheck(SummaryRecord!SchoolAgePercent) / 100), 2)

                        If WFBBSC > WFBSC Then
                            SummaryRecord!CCBAmountBSC = WFBSC
                        Else
                            SummaryRecord!CCBAmountBSC = WFBBSC
                        End If

                        ' The ASC and VAC steps repeat the BSC logic on whatever MaxHours remains
                        ' after the earlier sessions.
                        If SummaryRecord!WeeklyHoursASC > MaxHours Then
                            ASCHours = MaxHours : MaxHours = 0
                        Else
                            ASCHours = CDec(SummaryRecord!WeeklyHoursASC)
                            MaxHours -= SummaryRecord!WeeklyHoursASC
                        End If

                        WFASC = CDec(SummaryRecord!WeeklyFeeASC + SummaryRecord!SurchargesCCBYesASC - SummaryRecord!CreditsCCBYesASC)
                        WFBASC = Math.Round(STDHour * ASCHours * (DecCheck(SummaryRecord!CCBPercentage) / 100) * (DecCheck(SummaryRecord!SchoolAgePercent) / 100), 2)

                        If WFBASC > WFASC Then
                            SummaryRecord!CCBAmountASC = WFASC
                        Else
                            SummaryRecord!CCBAmountASC = WFBASC
                        End If

                        If SummaryRecord!WeeklyHoursVAC > MaxHours Then
                            VACHours = MaxHours : MaxHours = 0
                        Else
                            VACHours = CDec(SummaryRecord!WeeklyHoursVAC)
                            MaxHours -= SummaryRecord!WeeklyHoursVAC
                        End If

                        WFVAC = CDec(SummaryRecord!WeeklyFeeVAC + SummaryRecord!SurchargesCCBYesVAC - SummaryRecord!CreditsCCBYesVAC)
                        WFBVAC = Math.Round(STDHour * VACHours * (DecCheck(SummaryRecord!CCBPercentage) / 100) * (DecCheck(SummaryRecord!SchoolAgePercent) / 100), 2)

                        If WFBVAC > WFVAC Then
                            SummaryRecord!CCBAmountVAC = WFVAC
                        Else
                            SummaryRecord!CCBAmountVAC = WFBVAC
                        End If
                    Else
                        SummaryRecord!CCMSPaymentReceived = TriState.False
                        SummaryRecord!SchoolAgePercent = IIf(BoolCheck(SummaryRecord!SchoolAge), 85, 100)
                        ' Outside OSHC, the subsidised hours are the lesser of weekly and
                        ' nominated hours; with MaxHours 0 this gives 0 hours and a zero benefit.
                        MinHours = CDec(SummaryRecord!WeeklyHours)
                        If MinHours > MaxHours Then
                            MinHours = MaxHours
                        End If
                        'MedCare3HrsYes, DaycareChildren, CentreTypeDaycare, BSCChildren
                        If BoolCheck(SummaryRecord!SchoolAge) Or clsCentreDetails.CentreType <> TypeOfCentre.LongDayCare Then
                            SummaryRecord!PartTimeLoading = 100
                        Else
                            SummaryRecord!PartTimeLoading = CalculateParttimeLoading(WeeklyHours)
                        End If

                        WF = CDec(SummaryRecord!WeeklyFee + SummaryRecord!SurchargesCCBYes - SummaryRecord!CreditsCCBYes)
                        ' For example, rate 4.00, 30 hours, CH 1, 50%, 100% and loading 100 gives
                        ' WFB 60.00. With a net fee WF of 50, CCBAmount becomes 50.
                        WFB = Math.Round(STDHour * MinHours * CH * (DecCheck(SummaryRecord!CCBPercentage) / 100) * (DecCheck(SummaryRecord!SchoolAgePercent) / 100) * (DecCheck(SummaryRecord!PartTimeLoading) / 100), 2)

                        If WFB > WF Then
                            SummaryRecord!CCBAmount = WF
                        Else
                            SummaryRecord!CCBAmount = WFB
                        End If

                        ' A zero benefit also clears the loading, so the row does not show a
                        ' loading with no subsidy.
                        If WFB = 0 Then
                            SummaryRecord!PartTimeLoading = 0 'not sure about this !!
                        End If
                    End If

                    'JET
                    Dim JetHrs As Decimal = 0
                    Dim JetFee As Decimal = 0
                    ' The JET gross fee reuses the total surcharges and credits that were applied
                    ' to the weekly fee.
                    Dim JetGrossFee As Decimal = CDec(SummaryRecord!JetFees + SummaryRecord!SurchargesCCBYes - SummaryRecord!CreditsCCBYes)

                    JetHrs = CDec(SummaryRecord!JetHours)

                    ' The JET benefit uses the same formula as the weekly total, applied to
                    ' JetHours. The JET amount is the gross JET fee minus that benefit minus 0.1
                    ' per hour when HigherJetRate is set, or 1 per hour otherwise. For example,
                    ' gross 120, benefit 60 and 10 hours at the normal rate gives 120 − 60 − 10 =
                    ' 50.
                    If JetHrs > 0 Then
                        JetFee = Math.Round(STDHour * JetHrs * CH * (DecCheck(SummaryRecord!CCBPercentage) / 100) * (DecCheck(SummaryRecord!SchoolAgePercent) / 100) * (DecCheck(SummaryRecord!PartTimeLoading) / 100), 2)
                        If BoolCheck(SummaryRecord!HigherJetRate) Then
                            JetFee = JetGrossFee - JetFee - (JetHrs * 0.1)
                        Else
                            JetFee = JetGrossFee - JetFee - JetHrs
                        End If
                        ' The result is clamped between 0 and the fee left unpaid after CCB (WF −
                        ' WFB, floored at 0); with WF − WFB = 40, the 50 above becomes 40. In the
                        ' OSHC branch WF and WFB stay 0, so the total JetAmount is 0 there.
                        If JetFee < 0 Then
                            JetFee = 0
                        ElseIf JetFee > Math.Max(WF - WFB, 0D) Then
                            JetFee = Math.Max(WF - WFB, 0D)
                        End If
                    End If

                    SummaryRecord!JetHours = JetHrs
                    SummaryRecord!JetAmount = JetFee

                    ' The BSC, ASC and VAC passes repeat the JET steps per session without the
                    ' part-time loading factor, each capped by that session's unpaid fee. In a
                    ' non-OSHC row the session WF values stay 0, so these amounts end up 0.
                    JetGrossFee = CDec(SummaryRecord!JetFeesBSC + SummaryRecord!SurchargesCCBYesBSC - SummaryRecord!CreditsCCBYesBSC)
                    JetHrs = CDec(SummaryRecord!JetHoursBSC)
                    JetFee = 0

                    If JetHrs > 0 Then
                        JetFee = Math.Round(STDHour * JetHrs * CH * (SummaryRecord!CCBPercentage / 100) * (SummaryRecord!SchoolAgePercent / 100), 2)
                        If BoolCheck(SummaryRecord!HigherJetRate) Then
                            JetFee = JetGrossFee - JetFee - (JetHrs * 0.1)
                        Else
                            JetFee = JetGrossFee - JetFee - JetHrs
                        End If
                        If JetFee < 0 Then
                            JetFee = 0
                        ElseIf JetFee > Math.Max(WFBSC - WFBBSC, 0D) Then
                            JetFee = Math.Max(WFBSC - WFBBSC, 0D)
                        End If
                    End If

                    SummaryRecord!JetHoursBSC = JetHrs
                    SummaryRecord!JetAmountBSC = JetFee

                    JetGrossFee = CDec(SummaryRecord!JetFeesASC + SummaryRecord!SurchargesCCBYesASC - SummaryRecord!CreditsCCBYesASC)
                    JetHrs = CDec(SummaryRecord!JetHoursASC)
                    JetFee = 0

                    If JetHrs > 0 Then
                        JetFee = Math.Round(STDHour * JetHrs * CH * (SummaryRecord!CCBPercentage / 100) * (SummaryRecord!SchoolAgePercent / 100), 2)
                        If BoolCheck(SummaryRecord!HigherJetRate) Then
                            JetFee = JetGrossFee - JetFee - (JetHrs * 0.1)
                        Else
                            JetFee = JetGrossFee - JetFee - JetHrs
                        End If
                        If JetFee < 0 Then
                            JetFee = 0
                        ElseIf JetFee > Math.Max(WFASC - WFBASC, 0D) Then
                            JetFee = Math.Max(WFASC - WFBASC, 0D)
                        End If
                    End If

                    SummaryRecord!JetHoursASC = JetHrs
                    SummaryRecord!JetAmountASC = JetFee

                    JetGrossFee = CDec(SummaryRecord!JetFeesVAC + SummaryRecord!SurchargesCCBYesVAC - SummaryRecord!CreditsCCBYesVAC)
                    JetHrs = CDec(SummaryRecord!JetHoursVAC)
                    JetFee = 0

                    If JetHrs > 0 Then
                        JetFee = Math.Round(STDHour * JetHrs * CH * (SummaryRecord!CCBPercentage / 100) * (SummaryRecord!SchoolAgePercent / 100), 2)
                        If BoolCheck(SummaryRecord!HigherJetRate) Then
                            JetFee = JetGrossFee - JetFee - (JetHrs * 0.1)
                        Else
                            JetFee = JetGrossFee - JetFee - JetHrs
                        End If
                        If JetFee < 0 Then
                            JetFee = 0
                        ElseIf JetFee > Math.Max(WFVAC - WFBVAC, 0D) Then
                            JetFee = Math.Max(WFVAC - WFBVAC, 0D)
                        End If
                    End If

                    SummaryRecord!JetHoursVAC = JetHrs
                    SummaryRecord!JetAmountVAC = JetFee
                End If

                'CCR
                Dim CCRCCBCon As Decimal = 1 'the percentage of the CCB
                ' CCRCCBCon scales the half-gap taken away below. CCRDG holds the fee still unpaid
                ' after CCB and JET, and it is reused for the total and then each session.
                Dim CCRDG As Decimal = 0
                Dim CCRAmount As Decimal = 0
                Dim CCRAmountBSC As Decimal = 0
                Dim CCRAmountASC As Decimal = 0
                Dim CCRAmountVAC As Decimal = 0

                ' Cleared first, so a row that does not qualify for an estimated CCR ends with
                ' zero CCR.
                SummaryRecord!CCRAmount = 0
                SummaryRecord!CCRAmountBSC = 0
                SummaryRecord!CCRAmountASC = 0
                SummaryRecord!CCRAmountVAC = 0

                ' CCR is only estimated for rows that went through the hourly formula, and only
                ' when EstimateCCR or EstimateCCR50 is set.
                If DecCheck(SummaryRecord!CCBSpecialReason) <= 0 AndAlso Not BoolCheck(SummaryRecord!EstimateGCCB) Then
                    If BoolCheck(SummaryRecord!EstimateCCR) OrElse BoolCheck(SummaryRecord!EstimateCCR50) Then
                        If BoolCheck(SummaryRecord!EstimateCCR) Then
                            ' EstimateCCR uses a factor of 1.15; EstimateCCR50 alone uses 1. When
                            ' both flags are set, 1.15 wins.
                            CCRCCBCon = 1.15
                        Else
                            CCRCCBCon = 1
                        End If

                        '***************************
                        '*    Estimated CCR fees   *
                        '***************************
                        '/* Could be windback acl with weekly fee = zero */

                        CCRDG = (SummaryRecord!WeeklyFee + SummaryRecord!SurchargesCCBYes - SummaryRecord!CreditsCCBYes - SummaryRecord!CCBAmount - SummaryRecord!JetAmount)
                        ' CCR is gap − gap/2 × factor. For example, a gap of 100 gives 100 − 57.5
                        ' = 42.5 with factor 1.15, or 50 with factor 1. A zero weekly fee can make
                        ' the gap negative.
                        CCRAmount = CCRDG - ((CCRDG / 2) * CCRCCBCon) ' Subsidy + user contribution

                        '/* Over drive */
                        If Math.Round(CCRAmount, 5) - Math.Round(CCRAmount, 2) Then
                            CCRAmount = Math.Ceiling(CCRAmount * 100) / 100
                        End If

                        ' The BSC, ASC and VAC CCR amounts use the same formula and the same cent
                        ' rounding on each session's own gap.
                        CCRDG = (SummaryRecord!WeeklyFeeBSC + SummaryRecord!SurchargesCCBYesBSC - SummaryRecord!CreditsCCBYesBSC - SummaryRecord!CCBAmountBSC - SummaryRecord!JetAmountBSC)
                        CCRAmountBSC = CCRDG - (CCRDG / 2 * CCRCCBCon) ' Subsidy + user contribution

                        '/* Over drive */
                        If Math.Round(CCRAmountBSC, 5) - Math.Round(CCRAmountBSC, 2) Then
                            CCRAmountBSC = Math.Ceiling(CCRAmountBSC * 100) / 100
                        End If

                        CCRDG = (SummaryRecord!WeeklyFeeASC + SummaryRecord!SurchargesCCBYesASC - SummaryRecord!CreditsCCBYesASC - SummaryRecord!CCBAmountASC - SummaryRecord!JetAmountASC)
                        CCRAmountASC = CCRDG - (CCRDG / 2 * CCRCCBCon) ' Subsidy + user contribution

                        '/* Over drive */
                        If Math.Round(CCRAmountASC, 5) - Math.Round(CCRAmountASC, 2) Then
                            CCRAmountASC = Math.Ceiling(CCRAmountASC * 100) / 100
                        End If

                        CCRDG = (SummaryRecord!WeeklyFeeVAC + SummaryRecord!SurchargesCCBYesVAC - SummaryRecord!CreditsCCBYesVAC - SummaryRecord!CCBAmountVAC - SummaryRecord!JetAmountVAC)
                        CCRAmountVAC = CCRDG - (CCRDG / 2 * CCRCCBCon) 'Subsidy + user contribution

                        '/*Over drive */
                        If Math.Round(CCRAmountVAC, 5) - Math.Round(CCRAmountVAC, 2) Then
                            CCRAmountVAC = Math.Ceiling(CCRAmountVAC * 100) / 100
                        End If

                        ' OK so now we know the original whole value and we know the value to "round down to" (assuming rounding the extra bit is needed)
                        SummaryRecord!CCRAmount = CCRAmount * 100 / 100
                        SummaryRecord!CCRAmountBSC = CCRAmountBSC * 100 / 100
                        SummaryRecord!CCRAmountASC = CCRAmountASC * 100 / 100
                        SummaryRecord!CCRAmountVac = CCRAmountVAC * 100 / 100
                    End If
                End If
            End If
        End If
    End Sub
    Public Sub SyncChildsCCMSPayments(ByRef SummaryRecord As DataRow)
    End Sub
End Module
