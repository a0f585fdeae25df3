' Computes thermodynamic state points through a single shared clsPProp3 instance and formats them
' as fixed-width text for the main form's answer box. RProp takes a mode string naming the two
' known inputs and checks them against saturation bounds. From that it decides whether the point
' is liquid, two-phase, vapour or above critical, and fills arrays whose slot 0 is the requested
' point and whose slots 1 and 2 hold the liquid-side and vapour-side saturation values. The
' critical constants, Trnmin and the unit fields must be set before any call, because the branches
' and formatters read them. FormatPressure, sPTDHSunit and sTrnunit turn results into display
' columns, and test_mode checks the inverse solvers against known points.
Imports PPropLib3

Module mdlProp
    Public ncomp As Integer
    Public ncompm As Integer
    ''' <summary>
    ''' Trnmin is the lower temperature bound accepted by the "T" saturation mode in RProp.
    ''' </summary>
    Public Trnmax As Double
    Public Trnmin As Double
    Public Prnmax As Double
    Public Prnmin As Double
    Public Drnmax As Double
    Public Drnmin As Double
    Public Hmax As Double
    Public Smax As Double
    Public Hmin As Double
    Public Smin As Double
    ''' <summary>
    ''' Display conversions: temperature is shown as TK - cTunit and pressure as PK / cPunit.
    ''' Density is shown as DM * cEunit, while enthalpy and entropy are divided by cEunit; sEunit is
    ''' the amount unit written into labels.
    ''' </summary>
    Public sTunit As String
    Public cTunit As Double
    Public sPunit As String
    Public cPunit As Double
    Public sEunit As String
    Public cEunit As Double
    ''' <summary>
    ''' These values choose RProp's branch: inputs at or beyond them go to the state-3 single-phase
    ''' path, and CriticalDensity scales the supercritical sweep in test_mode.
    ''' </summary>
    Public CriticalPressure As Double
    Public CriticalTemperature As Double
    Public CriticalDensity As Double
    Public MolarMass As Double
    Public RegistryNumber As String
    Friend CasNumber As String
    Friend Component As String
    Friend ChmiEqu As String
    Friend Name2 As String
    ''' <summary>
    ''' Each list is declared with upper bound 50, so it holds 51 entries indexed 0 to 50.
    ''' </summary>
    Public RegistryNumbers(50) As String
    Public Names(50) As String
    Public Cass(50) As String
    Public RNoms(50) As String
    Public sNames(50) As String
    Public Comps(50) As String
    Public Ttrip As Double
    Public BoilingTemperature As Double
    Public Omega As Double
    Public Tceos As Double
    Public Dceos As Double
    Public Pceos As Double
    Public SecondaryCriticalPressure As Double
    Public SecondaryCriticalTemperature As Double
    ''' <summary>
    ''' One engine instance; every property call in this module goes through it, so any setup it
    ''' carries applies to all of them.
    ''' </summary>
    Dim subProp As New clsPProp3

    ''' <summary>
    ''' Dispatches on sCal, the pair of known inputs; for example, "TP" means TK(0) and PK(0) are
    ''' given. Every array needs indices 0 to 2. After a saturation call, index 1 is the liquid side
    ''' (higher density) and index 2 is the vapour side, which the comparisons below rely on. XQ is
    ''' set to 0 on the liquid side and 1 on the vapour side here; other paths pass it to the called
    ''' routine. An unrecognised sCal computes nothing and only scrolls the answer box.
    ''' </summary>
    Public Sub RProp(ByRef sCal As String,
                ByRef TK() As Double, ByRef PK() As Double, ByRef D() As Double,
                ByRef H() As Double, ByRef S() As Double, ByRef Cp() As Double,
                ByRef Cv() As Double, ByRef XQ As Double)
        Dim Wdmy As Double
        ' idum holds the region code: 0 two-phase, 1 liquid, 2 vapour, 3 above both critical
        ' values.
        Dim idum As Integer
        ' state uses the same codes as idum, but 3 only means the given input is at or above its
        ' critical value.
        Dim state As Integer
        Select Case sCal
            Case "T"
                ' Runs only when TK(0) lies from Trnmin up to CriticalTemperature inclusive;
                ' outside that range every array is left as passed in.
                If TK(0) <= CriticalTemperature And TK(0) >= Trnmin Then
                    TK(1) = TK(0)
                    TK(2) = TK(0)
                    ' Both sides share TK(0), and each side's properties are then evaluated from
                    ' its own saturated density.
                    subProp.FPsat_T(TK(1), PK(1), PK(2), D(1), D(2))
                    subProp.FH_TD(TK(1), D(1), H(1))
                    subProp.FS_TD(TK(1), D(1), S(1))
                    subProp.FCp_TD(TK(1), D(1), Cp(1))
                    subProp.FCv_TD(TK(1), D(1), Cv(1))
                    subProp.FH_TD(TK(2), D(2), H(2))
                    subProp.FS_TD(TK(2), D(2), S(2))
                    subProp.FCp_TD(TK(2), D(2), Cp(2))
                    subProp.FCv_TD(TK(2), D(2), Cv(2))
                End If
            Case "P"
                ' Strictly below critical pressure only; at or above it, XQ = -999 signals that no
                ' saturation exists and the arrays are untouched.
                If PK(0) < CriticalPressure Then
                    PK(1) = PK(0)
                    PK(2) = PK(0)
                    subProp.FTsat_P(PK(1), TK(1), TK(2), D(1), D(2))
                    subProp.FH_TD(TK(1), D(1), H(1))
                    subProp.FS_TD(TK(1), D(1), S(1))
                    subProp.FCp_TD(TK(1), D(1), Cp(1))
                    subProp.FCv_TD(TK(1), D(1), Cv(1))
                    subProp.FH_TD(TK(2), D(2), H(2))
                    subProp.FS_TD(TK(2), D(2), S(2))
                    subProp.FCp_TD(TK(2), D(2), Cp(2))
                    subProp.FCv_TD(TK(2), D(2), Cv(2))
                Else
                    XQ = -999
                End If
            Case "TD"
                TK(1) = TK(0)
                TK(2) = TK(0)
                ' The density is placed against the saturated densities: above D(1) is liquid,
                ' below D(2) is vapour, and anything from D(2) to D(1) inclusive is two-phase.
                ' Example: D(1)=900, D(2)=20, D(0)=300 gives state 0.
                If TK(0) < CriticalTemperature Then
                    subProp.FPsat_T(TK(1), PK(1), PK(2), D(1), D(2))
                    If D(0) > D(1) Then
                        state = 1
                        XQ = 0
                    ElseIf D(0) < D(2) Then
                        state = 2
                        XQ = 1
                    Else
                        state = 0
                        idum = 0
                    End If
                Else
                    ' At or above critical temperature no two-phase region is searched, so the
                    ' point goes to the single-phase path with XQ = 1.
                    state = 3
                    XQ = 1
                End If
                Select Case state
                    Case 0
                        ' Passes XQ and the output slots for P, H and S plus each saturated side's
                        ' H, S, D and Cp; Cv(0) is not passed, so it keeps its incoming value.
                        subProp.FVLeq_TD(TK(0), D(0), XQ, PK(0), H(0), S(0), H(1), H(2), S(1), S(2), D(1), D(2), Cp(1), Cp(2))
                    Case 1, 2, 3
                        ' Pressure must be computed first, because the region-3 test below
                        ' compares it with CriticalPressure.
                        subProp.FP_TD(TK(0), D(0), PK(0))
                        If state = 3 Then
                            ' Only strictly above critical pressure counts as region 3; at or
                            ' below it the point is coded as vapour (2).
                            If PK(0) > CriticalPressure Then
                                idum = 3
                            Else
                                idum = 2
                            End If
                        Else
                            idum = state
                        End If
                        ' H, S, Cp and Cv all come from the same (T, D) pair, so they stay
                        ' consistent with D(0).
                        subProp.FH_TD(TK(0), D(0), H(0))
                        subProp.FS_TD(TK(0), D(0), S(0))
                        subProp.FCp_TD(TK(0), D(0), Cp(0))
                        subProp.FCv_TD(TK(0), D(0), Cv(0))
                End Select
            Case "TP"
                If TK(0) < CriticalTemperature Then
                    ' FPsat_T is called with TK(0) directly, so TK(1) and TK(2) are not set in
                    ' this mode.
                    subProp.FPsat_T(TK(0), PK(1), PK(2), D(1), D(2))
                    ' At or below PK(2) is vapour, at or above PK(1) is liquid, and strictly
                    ' between is two-phase. Example: PK(1)=1.02, PK(2)=0.98, PK(0)=1.00 gives idum
                    ' 0. Vapour is tested first, so it wins if both bounds match.
                    If PK(0) <= PK(2) Then
                        idum = 2
                        XQ = 1
                    ElseIf PK(0) >= PK(1) Then
                        idum = 1
                        XQ = 0
                    Else
                        idum = 0
                    End If
                Else
                    ' Above critical temperature the region depends only on pressure: at or above
                    ' CriticalPressure gives 3, otherwise 2.
                    XQ = 1
                    If PK(0) >= CriticalPressure Then
                        idum = 3
                    Else
                        idum = 2
                    End If
                End If
                ' Unlike the other modes, this one branches on idum rather than state.
                Select Case idum
                    Case 0
                        subProp.FVLeq_PT(PK(0), TK(0), XQ, D(0), H(0), S(0), H(1), H(2), S(1), S(2), D(1), D(2), Cp(1), Cp(2))
                    Case 1, 2, 3
                        ' Density is solved from (P, T) first; the remaining properties follow
                        ' from (T, D).
                        subProp.FD_PT(PK(0), TK(0), D(0))
                        subProp.FH_TD(TK(0), D(0), H(0))
                        subProp.FS_TD(TK(0), D(0), S(0))
                        subProp.FCp_TD(TK(0), D(0), Cp(0))
                        subProp.FCv_TD(TK(0), D(0), Cv(0))
                End Select
            Case "PD"
                If PK(0) < CriticalPressure Then
                    subProp.FTsat_P(PK(0), TK(1), TK(2), D(1), D(2))
                    ' Here both single-phase bounds are inclusive, unlike the TD mode: D(0) equal
                    ' to D(1) is liquid and D(0) equal to D(2) is vapour.
                    If D(0) >= D(1) Then
                        state = 1
                        XQ = 0
                    ElseIf D(0) <= D(2) Then
                        state = 2
                        XQ = 1
                    Else
                        state = 0 : idum = 0
                    End If
                Else
                    state = 3
                End If
                Select Case state
                    Case 0
                        subProp.FVLeq_PD(PK(0), D(0), XQ, TK(0), H(0), S(0), H(1), H(2), S(1), S(2), D(1), D(2), Cp(1), Cp(2))
                    Case 1, 2, 3
                        ' Temperature must be solved before the region test, which compares TK(0)
                        ' with CriticalTemperature: at or above gives 3, below gives 1.
                        subProp.FT_PD(PK(0), D(0), TK(0), XQ)
                        If state = 3 Then
                            If TK(0) >= CriticalTemperature Then
                                idum = 3
                            Else
                                idum = 1
                            End If
                        Else
                            idum = state
                        End If
                        subProp.FH_TD(TK(0), D(0), H(0))
                        subProp.FS_TD(TK(0), D(0), S(0))
                        subProp.FCp_TD(TK(0), D(0), Cp(0))
                        subProp.FCv_TD(TK(0), D(0), Cv(0))
                End Select
            Case "PH"
                If PK(0) < CriticalPressure Then
                    subProp.FTsat_P(PK(0), TK(1), TK(2), D(1), D(2))
                    ' The saturated enthalpies, each at its own side's temperature and density,
                    ' serve as the bounds below.
                    subProp.FH_TD(TK(1), D(1), H(1))
                    subProp.FH_TD(TK(2), D(2), H(2))
                    ' Example: H(1)=200 and H(2)=400. H(0)=300 gives state 0, H(0)=400 gives state
                    ' 2 because the vapour bound is inclusive, and H(0)=199 gives state 1.
                    If H(0) < H(1) Then
                        state = 1
                        XQ = 0
                    ElseIf H(0) >= H(2) Then
                        state = 2
                        XQ = 1
                    Else
                        state = 0
                        idum = 0
                    End If
                Else
                    state = 3
                End If
                Select Case state
                    Case 0
                        subProp.FVLeq_PH(PK(0), H(0), XQ, TK(0), D(0), S(0), H(1), H(2), S(1), S(2), D(1), D(2), Cp(1), Cp(2))
                    Case 1, 2, 3
                        ' T and D are solved together from (P, H); H(0) is an input, so only S, Cp
                        ' and Cv are evaluated afterwards.
                        subProp.FTD_PH(PK(0), H(0), TK(0), D(0))
                        If state = 3 Then
                            If TK(0) >= CriticalTemperature Then
                                idum = 3
                            Else
                                idum = 1
                            End If
                        Else
                            idum = state
                        End If
                        subProp.FS_TD(TK(0), D(0), S(0))
                        subProp.FCp_TD(TK(0), D(0), Cp(0))
                        subProp.FCv_TD(TK(0), D(0), Cv(0))
                End Select
            Case "PS"
                If PK(0) < CriticalPressure Then
                    subProp.FTsat_P(PK(0), TK(1), TK(2), D(1), D(2))
                    subProp.FS_TD(TK(1), D(1), S(1))
                    subProp.FS_TD(TK(2), D(2), S(2))
                    ' Same split as the PH mode, but on entropy: below S(1) is liquid and at or
                    ' above S(2) is vapour.
                    If S(0) < S(1) Then
                        state = 1
                        XQ = 0
                    ElseIf S(0) >= S(2) Then
                        state = 2
                        XQ = 1
                    Else
                        state = 0
                        idum = 0
                    End If
                Else
                    state = 3
                    XQ = 1
                End If
                Select Case state
                    Case 0
                        subProp.FVLeq_PS(PK(0), S(0), XQ, TK(0), D(0), H(0), H(1), H(2), S(1), S(2), D(1), D(2), Cp(1), Cp(2))
                    Case 1, 2, 3
                        ' T and D are solved from (P, S); S(0) is an input, so only H, Cp and Cv
                        ' follow.
                        subProp.FTD_PS(PK(0), S(0), TK(0), D(0))
                        If state = 3 Then
                            If TK(0) >= CriticalTemperature Then
                                idum = 3
                            Else
                                idum = 1
                            End If
                        Else
                            idum = state
                        End If
                        subProp.FH_TD(TK(0), D(0), H(0))
                        subProp.FCp_TD(TK(0), D(0), Cp(0))
                        subProp.FCv_TD(TK(0), D(0), Cv(0))
                End Select
            Case "TH"
                If TK(0) < CriticalTemperature Then
                    subProp.FPsat_T(TK(0), PK(1), PK(2), D(1), D(2))
                    ' Both sides are evaluated at TK(0), paired with each side's saturated
                    ' density.
                    subProp.FH_TD(TK(0), D(1), H(1))
                    subProp.FH_TD(TK(0), D(2), H(2))
                    If H(0) < H(1) Then
                        state = 1
                        XQ = 0
                    ElseIf H(0) >= H(2) Then
                        state = 2
                        XQ = 1
                    Else
                        state = 0
                        idum = 0
                    End If
                Else
                    state = 3
                    XQ = 1
                End If
                Select Case state
                    Case 0
                        subProp.FVLeq_TH(TK(0), H(0), XQ, PK(0), D(0), S(0), H(1), H(2), S(1), S(2), D(1), D(2), Cp(1), Cp(2))
                    Case 1, 2, 3
                        ' Density is solved from (T, H), with XQ passed along; pressure then
                        ' follows from (T, D) and feeds the region-3 test.
                        subProp.FD_TH(TK(0), H(0), D(0), XQ)
                        subProp.FP_TD(TK(0), D(0), PK(0))
                        If state = 3 Then
                            ' Above critical temperature, pressure at or above CriticalPressure
                            ' gives region 3, otherwise vapour (2).
                            If PK(0) >= CriticalPressure Then
                                idum = 3
                            Else
                                idum = 2
                            End If
                        Else
                            idum = state
                        End If
                        subProp.FS_TD(TK(0), D(0), S(0))
                        subProp.FCp_TD(TK(0), D(0), Cp(0))
                        subProp.FCv_TD(TK(0), D(0), Cv(0))
                End Select

            Case "TS"
                If TK(0) < CriticalTemperature Then
                    subProp.FPsat_T(TK(0), PK(1), PK(2), D(1), D(2))
                    ' The saturated entropies at TK(0) bound the liquid, two-phase and vapour
                    ' split below.
                    subProp.FS_TD(TK(0), D(1), S(1))
                    subProp.FS_TD(TK(0), D(2), S(2))
                    If S(0) < S(1) Then
                        state = 1
                        XQ = 0
                    ElseIf S(0) >= S(2) Then
                        state = 2
                        XQ = 1
                    Else
                        state = 0
                        idum = 0
                    End If
                Else
                    state = 3
                    XQ = 1
                End If
                Select Case state
                    Case 0
                        subProp.FVLeq_TS(TK(0), S(0), XQ, PK(0), D(0), H(0), H(1), H(2), S(1), S(2), D(1), D(2), Cp(1), Cp(2))
                    Case 1, 2, 3
                        ' Density is solved from (T, S); pressure then comes from (T, D) for the
                        ' region-3 test.
                        subProp.FD_TS(TK(0), S(0), D(0), XQ)
                        subProp.FP_TD(TK(0), D(0), PK(0))
                        If state = 3 Then
                            If PK(0) >= CriticalPressure Then
                                idum = 3
                            Else
                                idum = 2
                            End If
                        Else
                            idum = state
                        End If
                        subProp.FH_TD(TK(0), D(0), H(0))
                        subProp.FCp_TD(TK(0), D(0), Cp(0))
                        subProp.FCv_TD(TK(0), D(0), Cv(0))
                        subProp.FW_TD(TK(0), D(0), Wdmy)
                End Select
        End Select
        ' Runs after every mode, including an unrecognised sCal.
        frmMain.rtxtAns1.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Converts to display units and picks a pattern per decade. Example: 1234.567 gives "1234.6",
    ''' 5.2 gives "5.2000" and 12345.6 gives "012346". Values from 10 to below 10000 keep five
    ''' significant digits, and negative values fall to the last pattern.
    ''' </summary>
    Public Function FormatPressure(ByRef PK As Double) As String
        Dim PP As Double = PK / cPunit
        If PP >= 10000 Then
            FormatPressure = PP.ToString("000000")
        ElseIf PP >= 1000 Then
            FormatPressure = PP.ToString("0000.0")
        ElseIf PP >= 100 Then
            FormatPressure = PP.ToString("000.00")
        ElseIf PP >= 10 Then
            FormatPressure = PP.ToString("00.000")
        Else
            FormatPressure = PP.ToString("0.0000")
        End If
    End Function

    ''' <summary>
    ''' Builds one fixed-width line from a state point, and any input equal to -999 is left out of
    ''' it. Each part is padded with spaces and cut with Substring so later columns line up. sLine
    ''' is cleared first, so earlier contents never carry over.
    ''' </summary>
    Public Sub sPTDHSunit(ByRef PK As Double, ByRef TK As Double,
                      ByRef DM As Double, ByRef H As Double, ByRef S As Double, ByRef sLine As String)
        sLine = ""
        If PK <> -999 Then
            sLine = "P ="
            ' g5 keeps five significant digits; for example, 0.123456 becomes "0.12346".
            Dim sPP As String = (PK / cPunit).ToString("g5")
            sLine = (sLine & sPP & " " & sPunit & "          ").Substring(0, 18)
        End If
        If TK <> -999 Then
            ' The format "#0.00 " leaves a space before the unit; for example, TK=300.15 with
            ' cTunit=273.15 gives "27.00 ".
            Dim sTT As String = (TK - cTunit).ToString("#0.00 ")
            sLine = sLine & ("T =" & sTT & sTunit & "         ").Substring(0, 18)
        End If
        Dim sHH, sDD, sSS As String
        ' Small densities get five fixed decimals, so 0.05 becomes "0.05000"; larger ones use five
        ' significant digits, so 1234.567 becomes "1234.6".
        If DM * cEunit < 0.1 Then
            sDD = (DM * cEunit).ToString("0.00000")
        Else
            sDD = (DM * cEunit).ToString("g5")
        End If
        ' Enthalpy gets two decimals below 100 and entropy gets four decimals below 1; larger
        ' values use g5.
        If H / cEunit < 100 Then
            sHH = (H / cEunit).ToString("0.00")
        Else
            sHH = (H / cEunit).ToString("g5")
        End If
        If S / cEunit < 1 Then
            sSS = (S / cEunit).ToString("0.0000")
        Else
            sSS = (S / cEunit).ToString("g5")
        End If
        ' With "kg", each of these fields is one character wider than with any other amount unit.
        If sEunit = "kg" Then
            sDD = ("ρ=" & sDD & " " & sEunit & "/m3          ").Substring(0, 17)
            sHH = ("H =" & sHH & " kJ/" & sEunit & "          ").Substring(0, 18)
            sSS = ("S =" & sSS & " kJ/" & sEunit & "K          ").Substring(0, 18)
        Else
            sDD = ("ρ=" & sDD & " " & sEunit & "/m3          ").Substring(0, 16)
            sHH = ("H =" & sHH & " kJ/" & sEunit & "          ").Substring(0, 17)
            sSS = ("S =" & sSS & " kJ/" & sEunit & "K          ").Substring(0, 17)
        End If
        ' All three texts are always built, but each is appended only when its value is not -999.
        If DM <> -999 Then sLine = sLine & sDD
        If H <> -999 Then sLine = sLine & sHH
        If S <> -999 Then sLine = sLine & sSS
    End Sub

    ''' <summary>
    ''' Formats viscosity, thermal conductivity and Prandtl number into fields of 16, 17 and 18
    ''' characters. Unlike sPTDHSunit, it has no -999 skip.
    ''' </summary>
    Public Sub sTrnunit(ByRef Vis As Double, ByRef ThC As Double,
                         ByRef Pr As Double, ByRef sLine As String)
        sLine = "μ="
        ' g3 rounds to three significant digits and CDbl parses the result back, so exponent
        ' output becomes plain digits: 1234 gives "1.23E+03", which becomes 1230 and is shown as
        ' "1230".
        Dim s As String = CDbl(Vis.ToString("g3")).ToString
        sLine = (sLine & s & " μPas             ").Substring(0, 16)
        s = CDbl(ThC.ToString("g3")).ToString
        sLine = sLine & ("λ=" & s & " mW/mK            ").Substring(0, 17)
        sLine = sLine & ("Pr=" & Pr.ToString("#0.00") & "                    ").Substring(0, 18)
    End Sub

   ''' <summary>
   ''' Checks the inverse solvers: for known (T, D) points it computes P, H and S, asks each inverse
   ''' routine to recover the density, and writes a line whenever the relative error exceeds 0.0001.
   ''' Mismatches are only reported.
   ''' </summary>
   Private Sub test_mode()
        frmMain.rtxtAns1.SelectedText = "  test mode" & vbCrLf
        Dim T1, T2, P1, P2, Pv, D1, D2, Dv, H1, S1, X1, D3 As Double
        ' Starts 10 above Trnmin and steps by 10 while at or below CriticalTemperature; the
        ' post-tested loop runs the body at least once.
        T1 = Trnmin + 10
        Do
            subProp.FPsat_T(T1, P1, Pv, D1, Dv)
            ' First point: saturated vapour at T1, using the vapour-side pressure and density.
            P2 = Pv
            D2 = Dv
            subProp.FH_TD(T1, D2, H1)
            subProp.FS_TD(T1, D2, S1)
            subProp.FD_PT(P2, T1, D3)
            ' Example: D2=20 and D3=20.003 give a relative error of 0.00015, so a line is written.
            If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                frmMain.rtxtAns1.SelectedText = "   FD_PT：" & P2 & "  " & T1 & "  " & D2 & "  " & D3 & vbCrLf
            End If
            ' T2 receives the solved temperature, but only the density is compared.
            subProp.FTD_PH(P2, H1, T2, D3)
            If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                frmMain.rtxtAns1.SelectedText = "   FTD_PH：" & P2 & "  " & H1 & "  " & D2 & "  " & D3 & vbCrLf
            End If
            subProp.FTD_PS(P2, S1, T2, D3)
            If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                frmMain.rtxtAns1.SelectedText = "   FTD_PS：" & P2 & "  " & S1 & "  " & D2 & "  " & D3 & vbCrLf
            End If
            subProp.FD_TH(T1, H1, D3, X1)
            If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                frmMain.rtxtAns1.SelectedText = "   FD_TH：" & T1 & "  " & H1 & "  " & D2 & "  " & D3 & vbCrLf
            End If
            subProp.FD_TS(T1, S1, D3, X1)
            If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                frmMain.rtxtAns1.SelectedText = "   FD_TS：" & T1 & "  " & S1 & "  " & D2 & "  " & D3 & vbCrLf
            End If

            ' Second point: density 0.01 above the saturated-liquid value, which RProp's TD logic
            ' treats as liquid, with pressure recomputed from (T, D).
            P2 = P1
            D2 = D1 + 0.01
            subProp.FP_TD(T1, D2, P2)
            subProp.FH_TD(T1, D2, H1)
            subProp.FS_TD(T1, D2, S1)
            subProp.FD_PT(P2, T1, D3)
            If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                frmMain.rtxtAns1.SelectedText = "   FD_PT：" & P2 & "  " & T1 & "  " & D2 & "  " & D3 & vbCrLf
            End If
            subProp.FTD_PH(P2, H1, T2, D3)
            If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                frmMain.rtxtAns1.SelectedText = "   FTD_PH：" & P2 & "  " & H1 & "  " & D2 & "  " & D3 & vbCrLf
            End If
            subProp.FTD_PS(P2, S1, T2, D3)
            If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                frmMain.rtxtAns1.SelectedText = "   FTD_PS：" & P2 & "  " & S1 & "  " & D2 & "  " & D3 & vbCrLf
            End If
            subProp.FD_TH(T1, H1, D3, X1)
            If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                frmMain.rtxtAns1.SelectedText = "   FD_TH：" & T1 & "  " & H1 & "  " & D2 & "  " & D3 & vbCrLf
            End If
            subProp.FD_TS(T1, S1, D3, X1)
            If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                frmMain.rtxtAns1.SelectedText = "   FD_TS：" & T1 & "  " & S1 & "  " & D2 & "  " & D3 & vbCrLf
            End If
            T1 += 10
        Loop While T1 <= CriticalTemperature

        ' Heading for the supercritical-temperature sweep; T1 continues from the first step past
        ' CriticalTemperature.
        frmMain.rtxtAns1.SelectedText = "   超臨界温度" & vbCrLf
        Do
            ' At each temperature up to 500, densities run from 0.1 times CriticalDensity upward
            ' in steps of 0.1 while r stays at or below 2.
            Dim r As Double = 0.1
            Do
                D2 = CriticalDensity * r
                subProp.FP_TD(T1, D2, P2)
                subProp.FH_TD(T1, D2, H1)
                subProp.FS_TD(T1, D2, S1)
                subProp.FD_PT(P2, T1, D3)
                If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                    frmMain.rtxtAns1.SelectedText = "   FD_PT：" & P2 & "  " & T1 & "  " & D2 & "  " & D3 & vbCrLf
                End If
                subProp.FTD_PH(P2, H1, T2, D3)
                If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                    frmMain.rtxtAns1.SelectedText = "   FTD_PH：" & P2 & "  " & H1 & "  " & D2 & "  " & D3 & vbCrLf
                End If
                subProp.FTD_PS(P2, S1, T2, D3)
                If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                    frmMain.rtxtAns1.SelectedText = "   FTD_PS：" & P2 & "  " & S1 & "  " & D2 & "  " & D3 & vbCrLf
                End If
                subProp.FD_TH(T1, H1, D3, X1)
                If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                    frmMain.rtxtAns1.SelectedText = "   FD_TH：" & T1 & "  " & H1 & "  " & D2 & "  " & D3 & vbCrLf
                End If
                subProp.FD_TS(T1, S1, D3, X1)
                If Math.Abs(D2 - D3) / D2 > 0.0001 Then
                    frmMain.rtxtAns1.SelectedText = "   FD_TS：" & T1 & "  " & S1 & "  " & D2 & "  " & D3 & vbCrLf
                End If
                r += 0.1
            Loop While r <= 2
            T1 += 10
        Loop While T1 <= 500

        frmMain.rtxtAns1.SelectedText = "  test mode end" & vbCrLf
    End Sub

End Module
