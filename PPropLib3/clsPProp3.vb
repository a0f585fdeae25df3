''' <summary>
''' The property class every caller creates. FData loads a refrigerant into mdlPublic; the other
''' members compute from it through mdlHelmFun. Units: K, kPa, mol/L, J/mol, J/(mol·K), m/s,
''' μPa·s and mW/(m·K). Every argument is ByRef, as the callers pass them.
''' The ancillary forms, with θ = 1 − T/Tceos: ◆Ps ln(p/Pceos) = (Tceos/T)·Σ N·θ^t;
''' ◆Db ρ' = Dceos·(1 + Σ N·θ^t); ◆Dd ρ'' = Dceos·exp((Tceos/T)·Σ N·θ^t).
''' </summary>
Public Class clsPProp3

    ''' <summary>
    ''' Loads refrigerant RNo and returns its texts, constants and literature. RNo comes back
    ''' "-999" when its table can't be read.
    ''' </summary>
    Public Sub FData(ByRef RNo As String, ByRef sData() As String, ByRef nData() As Double,
                     ByRef Citems As Integer, ByRef Estate(,) As String)
        ' Any exception thrown while loading ends the call with RNo set to "-999". In that case
        ' sData, nData, Citems and Estate are not written, so callers must test RNo before reading
        ' them.
        Try
            getFData(RNo)
        Catch ex As Exception
            RNo = "-999"
            Exit Sub
        End Try
        ' Slots 0 to 3 get the identity texts and slots 4 to 7 the four sEnv entries, so sData
        ' needs at least 8 elements.
        sData(0) = CasNumber : sData(1) = Component : sData(2) = ChmiEqu : sData(3) = Name2
        For i As Integer = 0 To 3
            sData(4 + i) = sEnv(i)
        Next
        ' The order of nData is fixed, and callers index into it: 0 is the molar mass, 3, 4 and 5
        ' the critical temperature, pressure and density, 7 Trnmin, and 11, 12 and 13 Tceos, Dceos
        ' and Pceos. The array needs 16 slots.
        Dim v() As Double = {MolecularWeight, Ttrip, NormalBoilingTemperature, CriticalTemperature,
            CriticalPressure, CriticalDensity, Omega, Trnmin, Trnmax, Prnmax, Drnmax, Tceos, Dceos, Pceos,
            SecondaryCriticalTemperature, SecondaryCriticalPressure}
        For i As Integer = 0 To 15
            nData(i) = v(i)
        Next
        ' Estate must have at least nRefer rows and 4 columns. Citems tells the caller how many
        ' rows were filled.
        Citems = nRefer
        For i As Integer = 0 To nRefer - 1
            For j As Integer = 0 To 3
                Estate(i, j) = Refer(i, j)
            Next
        Next
    End Sub

#Region "(T, D) properties"
    Public Sub FP_TD(ByRef T As Double, ByRef D As Double, ByRef P As Double)
        P = Pres(T, D)
    End Sub

    Public Sub FH_TD(ByRef T As Double, ByRef D As Double, ByRef H As Double)
        H = Enth(T, D)
    End Sub

    Public Sub FS_TD(ByRef T As Double, ByRef D As Double, ByRef S As Double)
        S = Entr(T, D)
    End Sub

    ''' <summary>
    ''' Ftt is τ²·∂²φ/∂τ², which is negative, so the minus sign gives a positive Cv in J/(mol·K).
    ''' </summary>
    Public Sub FCv_TD(ByRef T As Double, ByRef D As Double, ByRef Cv As Double)
        Cv = -GasConstant * Ftt(T, D)
    End Sub

    ''' <summary>
    ''' The helpers are used with the meanings that Pres and Enth give them: a = δ·∂φr/∂δ, and c = 1
    ''' + a − δτ·∂²φr/∂δ∂τ. Cp is then Cv plus c² divided by (1 + 2a + δ²·∂²φr/∂δ²).
    ''' </summary>
    Public Sub FCp_TD(ByRef T As Double, ByRef D As Double, ByRef Cp As Double)
        Dim tau As Double = Tred / T, del As Double = D / Dred
        Dim a As Double = ResidualDerivativeDelta(tau, del)
        Dim c As Double = 1 + a - ResidualMixedDerivative(tau, del)
        Cp = GasConstant * (-Ftt(T, D) + c * c / (1 + 2 * a + ResidualSecondDeltaDerivative(tau, del)))
    End Sub

    ''' <summary>Speed of sound, m/s.</summary>
    Public Sub FW_TD(ByRef T As Double, ByRef D As Double, ByRef W As Double)
        Dim tau As Double = Tred / T, del As Double = D / Dred
        Dim a As Double = ResidualDerivativeDelta(tau, del)
        Dim c As Double = 1 + a - ResidualMixedDerivative(tau, del)
        ' MolecularWeight/1000 turns g/mol into kg/mol, so the root is in m/s. Because Ftt is
        ' negative, subtracting c²/Ftt adds to the sum.
        W = Math.Sqrt(GasConstant * T / (MolecularWeight / 1000) * (1 + 2 * a + ResidualSecondDeltaDerivative(tau, del) - c * c / Ftt(T, D)))
    End Sub

    ''' <summary>The isentropic exponent w²·ρ/p.</summary>
    Public Sub FKappa_TD(ByRef T As Double, ByRef D As Double, ByRef Kappa As Double)
        Dim W As Double
        FW_TD(T, D, W)
        ' D in mol/L times M in g/mol gives kg/m³, and P in kPa times 1000 gives Pa. For example,
        ' w = 150 m/s, D = 1 mol/L, M = 100 and P = 2000 kPa give 22500·100/2e6 = 1.125.
        Kappa = W * W * D * MolecularWeight / (Pres(T, D) * 1000)
    End Sub

    ''' <summary>Viscosity, μPa·s, by the ◆Vi rows and free-volume term.</summary>
    Public Sub FVis_TD(ByRef T As Double, ByRef D As Double, ByRef Vis As Double)
        ' Viscosity is reduced with its own Tredvis and Dredvis, not with the equation's Tred and
        ' Dred. When ViscosityCount is 0, only the kViscp term remains.
        Dim tau As Double = Tredvis / T, del As Double = D / Dredvis, d0 As Double
        Vis = 0
        For i As Integer = 0 To ViscosityCount - 1
            Vis += ViscosityTable(i, 0) * tau ^ ViscosityTable(i, 1) * del ^ ViscosityTable(i, 2)
        Next
        ' kViscp chooses the added free-volume term. For 1 or 2 a term is added; any other value
        ' adds nothing.
        Select Case kViscp
            Case 1
                ' In both cases the term is zero at δ = 0, so the dilute-gas limit comes only from
                ' the table rows. The term grows without bound as δ approaches d0.
                d0 = ViscosityReciprocal(1) / (1 + ViscosityReciprocal(2) / tau + ViscosityReciprocal(3) / tau ^ 2)
                Vis += ViscosityReciprocal(0) * (1 / (d0 - del) - 1 / d0)
            Case 2
                d0 = ViscosityReciprocal(1) + ViscosityReciprocal(2) * tau ^ -0.5
                Vis += ViscosityReciprocal(0) * del * (1 / (d0 - del) - 1 / d0)
        End Select
    End Sub

    ''' <summary>Thermal conductivity, mW/(m·K): the ◆Th rows and the critical enhancement.</summary>
    Public Sub FThC_TD(ByRef T As Double, ByRef D As Double, ByRef ThC As Double)
        ' Thermal conductivity uses its own reducing pair, Tredthc and Dredthc. The background is
        ' the sum of N·τ^t·δ^d over the rows.
        Dim tau As Double = Tredthc / T, del As Double = D / Dredthc
        ThC = 0
        For i As Integer = 0 To ThermalConductivityCount - 1
            ThC += ThermalConductivityTable(i, 0) * tau ^ ThermalConductivityTable(i, 1) * del ^ ThermalConductivityTable(i, 2)
        Next
        ' A cXi0 of 0 means the fluid has no critical enhancement, and the background alone is
        ' returned.
        If cXi0 = 0 Then Exit Sub
        Dim Tr As Double = tTRef
        ' chi compares PressureDerivativeDensity at T with its value at the reference temperature
        ' tTRef, weighted by Tr/T. Both are evaluated at the same density.
        Dim chi As Double = Pceos * D / Dceos ^ 2 * (1 / PressureDerivativeDensity(T, D) - Tr / T / PressureDerivativeDensity(Tr, D))
        ' A non-positive chi, which occurs away from the critical region, adds no enhancement and
        ' leaves only the background.
        If chi <= 0 Then Exit Sub
        ' The correlation length is cXi0 times (chi/cGanmaL) raised to the power cNu/cganmas.
        Dim xi As Double = cXi0 * (chi / cGanmaL) ^ (cNu / cganmas)
        Dim Cp As Double, Cv As Double, Vis As Double
        ' Cp, Cv and the viscosity are recomputed at the same (T, D). The viscosity comes back in
        ' μPa·s, which is why the next formula scales it by 1e-6.
        FCp_TD(T, D, Cp) : FCv_TD(T, D, Cv) : FVis_TD(T, D, Vis)
        Dim qx As Double = cqD * xi
        ' Both crossover terms take qx = cqD·xi. Their difference om − om0 scales the enhancement.
        Dim om As Double = 2 / Math.PI * ((Cp - Cv) / Cp * Math.Atan(qx) + Cv / Cp * qx)
        Dim om0 As Double = 2 / Math.PI * (1 - Math.Exp(-1 / (1 / qx + (qx * Dceos / D) ^ 2 / 3)))
        ' D·1000 is mol/m³, 1.380649E-23 is the Boltzmann constant in J/K, and Vis·1e-6 is Pa·s.
        ' The closing ·1000 turns W/(m·K) into mW/(m·K).
        ThC += D * 1000 * Cp * cR0 * 1.380649E-23 * T / (6 * Math.PI * Vis * 0.000001 * xi) * (om - om0) * 1000
    End Sub
#End Region

#Region "Saturation"
    ''' <summary>
    ''' Saturation at T: a pure refrigerant's liquid and vapour of equal pressure and fugacity; a
    ''' blend's bubble pressure PL and dew pressure PV with the liquid and vapour roots there.
    ''' </summary>
    Public Sub FPsat_T(ByRef T As Double, ByRef PL As Double, ByRef PV As Double, ByRef DL As Double, ByRef DV As Double)
        ' The text "MIX" in CasNumber marks a blend. Its pressures come from the ancillary tables
        ' instead of an equilibrium of the equation, and each density is then solved by FD_PT at
        ' its own pressure.
        If CasNumber = "MIX" Then
            PL = Anc(BubblePressureTable, T) : PV = Anc(DewPressureTable, T)
            FD_PT(PL, T, DL) : FD_PT(PV, T, DV)
        Else
            ' SatEOS fills DL and DV and returns a single pressure, so PL equals PV.
            PL = SatEOS(T, DL, DV) : PV = PL
        End If
    End Sub

    ''' <summary>Saturation at P: bubble temperature TL and dew temperature TV (equal for a pure refrigerant).</summary>
    Public Sub FTsat_P(ByRef P As Double, ByRef TL As Double, ByRef TV As Double, ByRef DL As Double, ByRef DV As Double)
        If CasNumber = "MIX" Then
            ' Each temperature is found by inverting its own ancillary table with AncT. TL and TV
            ' differ by the blend's glide.
            TL = AncT(BubblePressureTable, P) : TV = AncT(DewPressureTable, P)
            FD_PT(P, TL, DL) : FD_PT(P, TV, DV)
        ElseIf P >= Pceos Then
            ' At or above Pceos, a pure fluid returns the critical point for both sides without
            ' any iteration.
            TL = Tceos : TV = Tceos : DL = Dceos : DV = Dceos
        Else
            ' The ancillary estimate T0 brackets the root at ±2%, capped at Tceos. For example, T0
            ' = 300 K gives 294 to 306 K. Px is a copy because VB lambdas cannot capture ByRef
            ' parameters.
            Dim T0 As Double = AncT(BubblePressureTable, P), Dl1 As Double, Dv1 As Double, Px As Double = P
            TL = Zero(Function(x) Math.Log(SatEOS(x, Dl1, Dv1) / Px), T0 * 0.98, Math.Min(T0 * 1.02, Tceos))
            TV = TL
            ' The lambda wrote into scratch variables, so SatEOS is called once more at the
            ' converged TL to fill DL and DV.
            SatEOS(TL, DL, DV)
        End If
    End Sub

    Public Function FPdew_T(ByRef T As Double) As Double
        Dim PL As Double, PV As Double, DL As Double, DV As Double
        FPsat_T(T, PL, PV, DL, DV)
        ' For a pure fluid, PV equals PL.
        Return PV
    End Function
#End Region

#Region "Single phase"
    ''' <summary>Density at (P, T): the liquid root at or above the saturation pressure, else the vapour root.</summary>
    Public Sub FD_PT(ByRef P As Double, ByRef T As Double, ByRef D As Double)
        ' The lower bound is 1e-9 mol/L. Below Tceos, the saturation pressure picks the branch: P
        ' at or above it searches from DL upward (liquid), and P below it searches up to DV
        ' (vapour). Above Tceos the whole range is searched.
        Dim DL As Double, DV As Double, lo As Double = 0.000000001, hi As Double = Dhigh(T, P), Tx As Double = T, Px As Double = P
        If T < Tceos Then
            If P >= SatEOS(T, DL, DV) Then lo = DL Else hi = DV
        End If
        D = Zero(Function(x) Pres(Tx, x) - Px, lo, hi)
    End Sub

    Public Sub FT_PD(ByRef P As Double, ByRef D As Double, ByRef T As Double, ByRef XQ As Double)
        Dim TL As Double, TV As Double, DL As Double, DV As Double, Tlo As Double = Trnmin
        ' The upper bound is three times the ideal-gas temperature P/(D·R) plus 2·Tceos. XQ starts
        ' at 1, which marks vapour or supercritical.
        Dim Thi As Double = 3 * P / (D * GasConstant) + 2 * Tceos
        XQ = 1
        If P < Pceos Then
            FTsat_P(P, TL, TV, DL, DV)
            ' This is a single-line If, so XQ = 0 belongs to the Then branch: a D at or above DL
            ' is liquid, colder than TL. Any lower density is searched above TV.
            If D >= DL Then Thi = TL : XQ = 0 Else Tlo = TV
        ElseIf D > Dceos Then
            ' Above Pceos, a density above Dceos is labelled liquid (XQ 0) without a saturation
            ' check.
            XQ = 0
        End If
        Dim Dx As Double = D, Px As Double = P, a As Double, b As Double
        ' On the liquid side the search starts where the saturated liquid is as dense as D.
        SatEOS(Tlo, a, b)
        ' a and b are scratch outputs of SatEOS. Here a is the saturated-liquid density at Tlo,
        ' and it is compared with the requested D.
        If XQ = 0 And a > D Then
            Tlo = Zero(Function(x)
                           SatEOS(x, a, b)
                           Return a - Dx
                       End Function, Trnmin, Tceos)
        End If
        ' The final root of Pres(T, D) = P is taken in [Tlo, Thi].
        T = Zero(Function(x) Pres(x, Dx) - Px, Tlo, Thi)
    End Sub

    Public Sub FTD_PH(ByRef P As Double, ByRef H As Double, ByRef T As Double, ByRef D As Double)
        Dim Hx As Double = H, Px As Double = P
        ' Each trial temperature solves its own density through DofPT. g tests the saturated
        ' liquid: an H at or below HL gives a search below TL, and any other H gives a search
        ' above TV. The density from the search is not kept, so FD_PT recomputes it at the final
        ' T.
        T = IsoP(P, Function(x) Enth(x, DofPT(Px, x)) - Hx, Function(x, y) Enth(x, y) - Hx)
        FD_PT(P, T, D)
    End Sub

    Public Sub FTD_PS(ByRef P As Double, ByRef S As Double, ByRef T As Double, ByRef D As Double)
        Dim Sx As Double = S, Px As Double = P
        ' The same scheme is used with entropy in place of enthalpy.
        T = IsoP(P, Function(x) Entr(x, DofPT(Px, x)) - Sx, Function(x, y) Entr(x, y) - Sx)
        FD_PT(P, T, D)
    End Sub

    Public Sub FD_TH(ByRef T As Double, ByRef H As Double, ByRef D As Double, ByRef XQ As Double)
        Dim Tx As Double = T, Hx As Double = H
        ' IsoT sets XQ to 0 for the liquid side and to 1 otherwise.
        D = IsoT(T, Function(x) Enth(Tx, x) - Hx, XQ)
    End Sub

    Public Sub FD_TS(ByRef T As Double, ByRef S As Double, ByRef D As Double, ByRef XQ As Double)
        Dim Tx As Double = T, Sx As Double = S
        D = IsoT(T, Function(x) Entr(Tx, x) - Sx, XQ)
    End Sub
#End Region

#Region "Two-phase"
    ' Each takes two inputs, returns XQ and the other three state values, then the saturated
    ' liquid (bubble) and vapour (dew) HL, HV, SL, SV, DL, DV, CpL, CpV.
    Public Sub FVLeq_TD(ByRef T As Double, ByRef D As Double, ByRef XQ As Double, ByRef P As Double, ByRef H As Double, ByRef S As Double,
                        ByRef HL As Double, ByRef HV As Double, ByRef SL As Double, ByRef SV As Double, ByRef DL As Double, ByRef DV As Double, ByRef CpL As Double, ByRef CpV As Double)
        Dim PL As Double, PV As Double
        SatT(T, PL, PV, HL, HV, SL, SV, DL, DV, CpL, CpV)
        ' Quality is taken from specific volumes. For example, DL = 13, DV = 0.5 and D = 1 give (1
        ' − 0.0769)/(2 − 0.0769) ≈ 0.48.
        XQ = (1 / D - 1 / DL) / (1 / DV - 1 / DL)
        ' P is interpolated linearly between PL and PV, which are equal for a pure fluid.
        P = PL + XQ * (PV - PL) : H = HL + XQ * (HV - HL) : S = SL + XQ * (SV - SL)
    End Sub

    Public Sub FVLeq_PT(ByRef P As Double, ByRef T As Double, ByRef XQ As Double, ByRef D As Double, ByRef H As Double, ByRef S As Double,
                        ByRef HL As Double, ByRef HV As Double, ByRef SL As Double, ByRef SV As Double, ByRef DL As Double, ByRef DV As Double, ByRef CpL As Double, ByRef CpV As Double)
        Dim PL As Double, PV As Double
        SatT(T, PL, PV, HL, HV, SL, SV, DL, DV, CpL, CpV)
        ' Quality is where P lies between bubble PL (XQ 0) and dew PV (XQ 1). For example, PL =
        ' 500, PV = 400 and P = 450 give 0.5.
        XQ = (P - PL) / (PV - PL)
        ' D comes from a linearly interpolated specific volume, not from a linear interpolation of
        ' density.
        D = 1 / (1 / DL + XQ * (1 / DV - 1 / DL)) : H = HL + XQ * (HV - HL) : S = SL + XQ * (SV - SL)
    End Sub

    Public Sub FVLeq_PD(ByRef P As Double, ByRef D As Double, ByRef XQ As Double, ByRef T As Double, ByRef H As Double, ByRef S As Double,
                        ByRef HL As Double, ByRef HV As Double, ByRef SL As Double, ByRef SV As Double, ByRef DL As Double, ByRef DV As Double, ByRef CpL As Double, ByRef CpV As Double)
        Dim TL As Double, TV As Double
        SatP(P, TL, TV, HL, HV, SL, SV, DL, DV, CpL, CpV)
        ' The saturation here is at P, so T moves from TL to TV with quality.
        XQ = (1 / D - 1 / DL) / (1 / DV - 1 / DL)
        T = TL + XQ * (TV - TL) : H = HL + XQ * (HV - HL) : S = SL + XQ * (SV - SL)
    End Sub

    Public Sub FVLeq_PH(ByRef P As Double, ByRef H As Double, ByRef XQ As Double, ByRef T As Double, ByRef D As Double, ByRef S As Double,
                        ByRef HL As Double, ByRef HV As Double, ByRef SL As Double, ByRef SV As Double, ByRef DL As Double, ByRef DV As Double, ByRef CpL As Double, ByRef CpV As Double)
        Dim TL As Double, TV As Double
        SatP(P, TL, TV, HL, HV, SL, SV, DL, DV, CpL, CpV)
        ' For example, HL = 200, HV = 400 and H = 300 give XQ = 0.5.
        XQ = (H - HL) / (HV - HL)
        T = TL + XQ * (TV - TL) : D = 1 / (1 / DL + XQ * (1 / DV - 1 / DL)) : S = SL + XQ * (SV - SL)
    End Sub

    Public Sub FVLeq_PS(ByRef P As Double, ByRef S As Double, ByRef XQ As Double, ByRef T As Double, ByRef D As Double, ByRef H As Double,
                        ByRef HL As Double, ByRef HV As Double, ByRef SL As Double, ByRef SV As Double, ByRef DL As Double, ByRef DV As Double, ByRef CpL As Double, ByRef CpV As Double)
        Dim TL As Double, TV As Double
        SatP(P, TL, TV, HL, HV, SL, SV, DL, DV, CpL, CpV)
        ' Quality is taken from entropy, the same way as FVLeq_PH takes it from enthalpy.
        XQ = (S - SL) / (SV - SL)
        T = TL + XQ * (TV - TL) : D = 1 / (1 / DL + XQ * (1 / DV - 1 / DL)) : H = HL + XQ * (HV - HL)
    End Sub

    Public Sub FVLeq_TH(ByRef T As Double, ByRef H As Double, ByRef XQ As Double, ByRef P As Double, ByRef D As Double, ByRef S As Double,
                        ByRef HL As Double, ByRef HV As Double, ByRef SL As Double, ByRef SV As Double, ByRef DL As Double, ByRef DV As Double, ByRef CpL As Double, ByRef CpV As Double)
        Dim PL As Double, PV As Double
        SatT(T, PL, PV, HL, HV, SL, SV, DL, DV, CpL, CpV)
        ' This matches FVLeq_PH, but the saturation is at T, so it is P that is interpolated.
        XQ = (H - HL) / (HV - HL)
        P = PL + XQ * (PV - PL) : D = 1 / (1 / DL + XQ * (1 / DV - 1 / DL)) : S = SL + XQ * (SV - SL)
    End Sub

    Public Sub FVLeq_TS(ByRef T As Double, ByRef S As Double, ByRef XQ As Double, ByRef P As Double, ByRef D As Double, ByRef H As Double,
                        ByRef HL As Double, ByRef HV As Double, ByRef SL As Double, ByRef SV As Double, ByRef DL As Double, ByRef DV As Double, ByRef CpL As Double, ByRef CpV As Double)
        Dim PL As Double, PV As Double
        SatT(T, PL, PV, HL, HV, SL, SV, DL, DV, CpL, CpV)
        ' This is the (T, S) counterpart of FVLeq_TH.
        XQ = (S - SL) / (SV - SL)
        P = PL + XQ * (PV - PL) : D = 1 / (1 / DL + XQ * (1 / DV - 1 / DL)) : H = HL + XQ * (HV - HL)
    End Sub
#End Region

#Region "Helpers"
    Private Function Pres(T As Double, D As Double) As Double
        ' p = ρRT(1 + δ·∂φr/∂δ). mol/L times J/mol gives kJ/m³, which is kPa.
        Return D * GasConstant * T * (1 + ResidualDerivativeDelta(Tred / T, D / Dred))
    End Function

    Private Function Enth(T As Double, D As Double) As Double
        Dim tau As Double = Tred / T, del As Double = D / Dred
        ' h = RT(1 + τφ°τ + τφrτ + δφrδ). IdealDerivativeTau takes T itself, not τ.
        Return GasConstant * T * (1 + IdealDerivativeTau(T) + ResidualDerivativeTau(tau, del) + ResidualDerivativeDelta(tau, del))
    End Function

    Private Function Entr(T As Double, D As Double) As Double
        Dim tau As Double = Tred / T, del As Double = D / Dred
        ' s/R = τφ°τ + τφrτ − φ° − φr. The ideal part needs both T and D.
        Return GasConstant * (IdealDerivativeTau(T) + ResidualDerivativeTau(tau, del) - IdealEnergy(T, D) - ResidualEnergy(tau, del))
    End Function

    ''' <summary>τ²·∂²φ/∂τ², ideal and residual.</summary>
    Private Function Ftt(T As Double, D As Double) As Double
        Return IdealSecondTauDerivative(T) + ResidualSecondTauDerivative(Tred / T, D / Dred)
    End Function

    ''' <summary>An ancillary pressure (◆Ps form) from the given coefficient rows.</summary>
    Private Function Anc(c(,) As Double, T As Double) As Double
        ' The absolute value of θ keeps powers real above Tceos. The loop always runs
        ' BubblePointPressureCount rows, whichever table is passed.
        Dim th As Double = 1 - T / Tceos, s As Double = 0
        For j As Integer = 0 To BubblePointPressureCount - 1
            s += c(j, 0) * Math.Abs(th) ^ c(j, 1)
        Next
        Return Pceos * Math.Exp(Tceos / T * s)
    End Function

    ''' <summary>The temperature at which the ancillary pressure is P.</summary>
    Private Function AncT(c(,) As Double, P As Double) As Double
        ' The root is searched between 0.2·Tceos and Tceos. If P is outside that range, Zero
        ' returns the nearer end.
        Return Zero(Function(x) Math.Log(Anc(c, x) / P), 0.2 * Tceos, Tceos)
    End Function

    ''' <summary>
    ''' The equation's own saturation at T (pure-fluid form): equal pressure and Gibbs energy by
    ''' Newton's method in the two densities, started from ◆Db and ◆Dd. Returns the pressure.
    ''' </summary>
    Private Function SatEOS(T As Double, ByRef DL As Double, ByRef DV As Double) As Double
        ' At or above Tceos there is no two-phase region, so the critical point is returned for
        ' both phases.
        If T >= Tceos Then DL = Dceos : DV = Dceos : Return Pceos
        Dim th As Double = 1 - T / Tceos, sL As Double = 0, sV As Double = 0
        For j As Integer = 0 To BubbleDensityCount - 1
            sL += BubbleDensityTable(j, 0) * th ^ BubbleDensityTable(j, 1)
        Next
        For j As Integer = 0 To nDdew - 1
            sV += cDdew(j, 0) * th ^ cDdew(j, 1)
        Next
        ' The starting values are ◆Db and ◆Dd divided by Dred, so dl1 and dv1 are reduced
        ' densities δ.
        Dim tau As Double = Tred / T, dl1 As Double = Dceos * (1 + sL) / Dred, dv1 As Double = Dceos * Math.Exp(Tceos / T * sV) / Dred
        For it As Integer = 1 To 100
            Dim aL As Double = ResidualDerivativeDelta(tau, dl1), aV As Double = ResidualDerivativeDelta(tau, dv1)
            Dim bL As Double = ResidualSecondDeltaDerivative(tau, dl1), bV As Double = ResidualSecondDeltaDerivative(tau, dv1)
            ' J = δ(1 + δφrδ) is proportional to pressure, and K = δφrδ + φr + ln δ to the Gibbs
            ' energy. Equal J and equal K in both phases give equal pressure and fugacity.
            Dim JL As Double = dl1 * (1 + aL), JV As Double = dv1 * (1 + aV)
            Dim KL As Double = aL + ResidualEnergy(tau, dl1) + Math.Log(dl1), KV As Double = aV + ResidualEnergy(tau, dv1) + Math.Log(dv1)
            Dim JdL As Double = 1 + 2 * aL + bL, JdV As Double = 1 + 2 * aV + bV
            ' dJ/dδ = 1 + 2a + b and dK/dδ = (1 + 2a + b)/δ. These serve as the Jacobian entries
            ' of the two-by-two Newton step.
            Dim KdL As Double = (1 + 2 * aL + bL) / dl1, KdV As Double = (1 + 2 * aV + bV) / dv1
            Dim det As Double = JdV * KdL - JdL * KdV
            ' Cramer's rule solves JdL·xL − JdV·xV = JV − JL and KdL·xL − KdV·xV = KV − KL.
            Dim xL As Double = ((KV - KL) * JdV - (JV - JL) * KdV) / det
            Dim xV As Double = ((KV - KL) * JdL - (JV - JL) * KdL) / det
            dl1 += xL : dv1 += xV
            ' The loop stops when the summed relative steps fall below 1e-12. After 100 passes,
            ' the last iterate is used.
            If Math.Abs(xL / dl1) + Math.Abs(xV / dv1) < 0.000000000001 Then Exit For
        Next
        DL = dl1 * Dred : DV = dv1 * Dred
        ' The two pressures agree at convergence, so their mean is returned.
        Return 0.5 * (Pres(T, DL) + Pres(T, DV))
    End Function

    Private Function Dhigh(T As Double, P As Double) As Double
        ' The search starts at 1.2·Drnmax and grows 10% per step while the pressure there is below
        ' P. For example, Drnmax = 15 starts at 18 and stops growing once past 45.
        Dim Dh As Double = 1.2 * Drnmax
        Do While Pres(T, Dh) < P And Dh < 3 * Drnmax
            Dh *= 1.1
        Loop
        Return Dh
    End Function

    Private Function DofPT(P As Double, T As Double) As Double
        Dim D As Double
        ' FD_PT is wrapped as a function so that the lambdas in FTD_PH and FTD_PS can call it.
        FD_PT(P, T, D)
        Return D
    End Function

    ''' <summary>T at pressure P where f (a function of T, zero at the answer) vanishes, on the side that g at saturation gives.</summary>
    Private Function IsoP(P As Double, f As Func(Of Double, Double), g As Func(Of Double, Double, Double)) As Double
        Dim TL As Double, TV As Double, DL As Double, DV As Double
        ' Without saturation, the bracket is Trnmin to 3·Trnmax.
        Dim Tlo As Double = Trnmin, Thi As Double = 3 * Trnmax
        If P < Pceos Then
            FTsat_P(P, TL, TV, DL, DV)
            If g(TL, DL) >= 0 Then Thi = TL Else Tlo = TV
        End If
        Return Zero(f, Tlo, Thi)
    End Function

    ''' <summary>D at temperature T where f (a function of D) vanishes: liquid, vapour or supercritical side.</summary>
    Private Function IsoT(T As Double, f As Func(Of Double, Double), ByRef XQ As Double) As Double
        Dim PL As Double, PV As Double, DL As Double, DV As Double
        ' With P = 0, Dhigh grows only while the pressure at 1.2·Drnmax is negative.
        Dim Dlo As Double = 0.000000001, Dhi As Double = Dhigh(T, 0)
        XQ = 1
        If T < Tceos Then
            FPsat_T(T, PL, PV, DL, DV)
            ' If f at the saturated liquid is non-negative, the liquid side from DL up is
            ' searched. Otherwise the vapour side up to DV is searched.
            If f(DL) >= 0 Then Dlo = DL : XQ = 0 Else Dhi = DV
        End If
        ' The first sign change going up in density, so a non-monotonic f gives the lowest root.
        Dim a As Double = Dlo, fa As Double = f(Dlo), r As Double = (Dhi / Dlo) ^ (1 / 40)
        For i As Integer = 1 To 40
            Dim b As Double = If(i = 40, Dhi, a * r), fb As Double = f(b)
            If fa * fb <= 0 Then Return Zero(f, a, b)
            a = b : fa = fb
        Next
        ' If the scan found no sign change, Zero over the whole range returns whichever end has
        ' the smaller |f|.
        Return Zero(f, Dlo, Dhi)
    End Function

    Private Sub SatT(T As Double, ByRef PL As Double, ByRef PV As Double, ByRef HL As Double, ByRef HV As Double, ByRef SL As Double, ByRef SV As Double,
                     ByRef DL As Double, ByRef DV As Double, ByRef CpL As Double, ByRef CpV As Double)
        FPsat_T(T, PL, PV, DL, DV)
        ' TL = TV = T here.
        SatProps(T, T, HL, HV, SL, SV, DL, DV, CpL, CpV)
    End Sub

    Private Sub SatP(P As Double, ByRef TL As Double, ByRef TV As Double, ByRef HL As Double, ByRef HV As Double, ByRef SL As Double, ByRef SV As Double,
                     ByRef DL As Double, ByRef DV As Double, ByRef CpL As Double, ByRef CpV As Double)
        FTsat_P(P, TL, TV, DL, DV)
        ' SatProps takes the liquid properties at TL and the vapour properties at TV, which differ
        ' for a blend.
        SatProps(TL, TV, HL, HV, SL, SV, DL, DV, CpL, CpV)
    End Sub

    Private Sub SatProps(TL As Double, TV As Double, ByRef HL As Double, ByRef HV As Double, ByRef SL As Double, ByRef SV As Double,
                         ByRef DL As Double, ByRef DV As Double, ByRef CpL As Double, ByRef CpV As Double)
        HL = Enth(TL, DL) : HV = Enth(TV, DV) : SL = Entr(TL, DL) : SV = Entr(TV, DV)
        FCp_TD(TL, DL, CpL) : FCp_TD(TV, DV, CpV)
    End Sub

    ''' <summary>A root of f between a and b (regula falsi, Illinois); the nearer end when f keeps its sign.</summary>
    Private Function Zero(f As Func(Of Double, Double), a As Double, b As Double) As Double
        Dim fa As Double = f(a), fb As Double = f(b), c As Double = a, fc As Double, side As Integer = 0
        ' For example, f(x) = x² − 2 on [1, 2] gives fa = −1 and fb = 2, so the first c is (−2 −
        ' 2)/(−3) ≈ 1.333.
        If fa * fb > 0 Then Return If(Math.Abs(fa) < Math.Abs(fb), a, b)
        For i As Integer = 1 To 200
            ' Equal end values make the secant undefined. Because c starts as a, an exit here on
            ' the first pass returns a.
            If fa = fb Then Exit For
            c = (fa * b - fb * a) / (fa - fb)
            fc = f(c)
            ' Iteration stops at an exact zero or when the bracket is narrower than 1e-12 relative
            ' to c.
            If fc = 0 Or Math.Abs(b - a) < 0.000000000001 * Math.Abs(c) Then Exit For
            If fc * fb > 0 Then
                b = c : fb = fc
                ' When the same end is replaced twice in a row, the retained end's value is
                ' halved. This is the Illinois step, and it stops one end from sticking.
                If side = -1 Then fa /= 2
                side = -1
            Else
                a = c : fa = fc
                If side = 1 Then fb /= 2
                side = 1
            End If
        Next
        Return c
    End Function
#End Region

End Class
