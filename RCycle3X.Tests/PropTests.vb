''' <summary>The library's calls, as RCycle3X makes them (units K, kPa, mol/L, J/mol).</summary>
Public Class PropTests
    ''' <summary>
    ''' The library keeps the loaded refrigerant in shared module state, so each test loads its own
    ''' refrigerant first.
    ''' </summary>
    Private ReadOnly prop As New PPropLib3.clsPProp3

    Private Function Load(RNo As String) As Double()
        ' The arrays are sized well past what FData fills: 8 texts, 16 numbers and 4 columns of
        ' literature.
        Dim s(20) As String, n(20) As Double, c As Integer, e(10, 4) As String
        prop.FData(RNo, s, n, c, e)
        Assert.NotEqual("-999", RNo)
        ' n(0) is the molar mass, so dividing molar values by it gives per-gram values.
        Return n
    End Function

    <Fact>
    Public Sub SaturationAndReferenceStateOfR134a()
        Dim n() As Double = Load("R134a")
        Dim T As Double = 273.15, PL As Double, PV As Double, DL As Double, DV As Double, H As Double, S As Double
        prop.FPsat_T(T, PL, PV, DL, DV)
        ' 292.8 kPa at 0 °C. DL times n(0) gives kg/m³.
        Assert.Equal(292.8, PL, 1)
        Assert.Equal(PL, PV)
        Assert.Equal(1294.8, DL * n(0), 1)
        prop.FH_TD(T, DL, H) : prop.FS_TD(T, DL, S)
        ' J/mol divided by g/mol is kJ/kg. The reference state puts the saturated liquid at 0 °C
        ' at 200 kJ/kg and 1 kJ/(kg·K).
        Assert.Equal(200.0, H / n(0), 6)
        Assert.Equal(1.0, S / n(0), 6)
        Dim TL As Double, TV As Double, D1 As Double, D2 As Double
        prop.FTsat_P(PL, TL, TV, D1, D2)
        Assert.Equal(T, TL, 6)
        Assert.Equal(DV, D2, 6)
    End Sub

    <Fact>
    Public Sub CaloricAndTransportOfSaturatedR134aAt20C()
        Dim n() As Double = Load("R134a")
        Dim T As Double = 293.15, PL As Double, PV As Double, DL As Double, DV As Double, v As Double
        prop.FPsat_T(T, PL, PV, DL, DV)
        ' Dividing Cp by n(0) gives kJ/(kg·K).
        prop.FCp_TD(T, DL, v) : Assert.InRange(v / n(0), 1.402, 1.408)
        prop.FW_TD(T, DL, v) : Assert.InRange(v, 528, 531)
        prop.FVis_TD(T, DL, v) : Assert.InRange(v, 205, 210)
        prop.FThC_TD(T, DL, v) : Assert.InRange(v, 82.5, 84.1)
        prop.FVis_TD(T, DV, v) : Assert.InRange(v, 11.4, 11.6)
        prop.FThC_TD(T, DV, v) : Assert.InRange(v, 13.1, 13.5)
        prop.FKappa_TD(T, DV, v) : Assert.InRange(v, 1.0, 1.05)
    End Sub

    ''' <summary>R744's non-analytic terms at τ = 1 exactly (T = Tred, δ ≠ 1), against τ just off 1.</summary>
    <Fact>
    Public Sub NonAnalyticTermsCountAtTheReducingTemperature()
        Dim n() As Double = Load("R744")
        ' T is n(11), Tceos, and T2 is higher by one part in 1e9. W must agree to six digits, so
        ' no term may jump or fail at that exact temperature.
        Dim T As Double = n(11), T2 As Double = n(11) * (1 + 0.000000001), D As Double = 1.1 * n(12), W As Double, W2 As Double
        prop.FW_TD(T, D, W) : prop.FW_TD(T2, D, W2)
        Assert.Equal(1, W / W2, 6)
    End Sub

    ''' <summary>Each flash returns the (T, D) it came from: liquid, vapour and supercritical states.</summary>
    <Fact>
    Public Sub FlashesRoundTripOnEachSide()
        Load("R134a")
        ' Each row is {T K, D mol/L, expected XQ}: liquid at 280 K, vapour at 300 K, and
        ' supercritical at 420 K, labelled 1.
        For Each st As Double() In {New Double() {280, 13.0, 0}, New Double() {300, 0.2, 1}, New Double() {420, 4.0, 1}}
            Dim T As Double = st(0), D As Double = st(1), P As Double, H As Double, S As Double, T2 As Double, D2 As Double, XQ As Double
            prop.FP_TD(T, D, P) : prop.FH_TD(T, D, H) : prop.FS_TD(T, D, S)
            prop.FD_PT(P, T, D2) : Assert.Equal(1, D2 / D, 8)
            prop.FT_PD(P, D, T2, XQ) : Assert.Equal(T, T2, 6) : Assert.Equal(st(2), XQ)
            prop.FTD_PH(P, H, T2, D2) : Assert.Equal(T, T2, 6) : Assert.Equal(1, D2 / D, 6)
            prop.FTD_PS(P, S, T2, D2) : Assert.Equal(T, T2, 6) : Assert.Equal(1, D2 / D, 6)
            ' A compressed liquid's H lies above the saturated liquid's, where (T, H) reads as two-phase.
            If st(2) = 1 Then prop.FD_TH(T, H, D2, XQ) : Assert.Equal(1, D2 / D, 6)
            ' The entropy flash is checked for all three states.
            prop.FD_TS(T, S, D2, XQ) : Assert.Equal(1, D2 / D, 6)
        Next
    End Sub

    <Fact>
    Public Sub TwoPhaseByTheLeverRule()
        Load("R134a")
        Dim T As Double = 273.15, XQ As Double, P As Double, D As Double, S As Double
        Dim HL As Double, HV As Double, SL As Double, SV As Double, DL As Double, DV As Double, CpL As Double, CpV As Double
        ' 300 kJ/kg times 102.032 g/mol gives the enthalpy in J/mol.
        prop.FVLeq_TH(T, 300 * 102.032, XQ, P, D, S, HL, HV, SL, SV, DL, DV, CpL, CpV)
        Assert.Equal(0.504, XQ, 3)
        Assert.Equal(292.8, P, 1)
        Dim T2 As Double, XQ2 As Double, H2 As Double
        ' The (P, S) flash must return the same T, quality and H. The (P, D) flash then reuses the
        ' density it produced.
        prop.FVLeq_PS(P, S, XQ2, T2, D, H2, HL, HV, SL, SV, DL, DV, CpL, CpV)
        Assert.Equal(T, T2, 6) : Assert.Equal(XQ, XQ2, 8) : Assert.Equal(300 * 102.032, H2, 4)
        prop.FVLeq_PD(P, D, XQ2, T2, H2, S, HL, HV, SL, SV, DL, DV, CpL, CpV)
        Assert.Equal(XQ, XQ2, 8)
    End Sub

    ''' <summary>A blend: bubble below dew temperature, and P and T go linearly with XQ between them.</summary>
    <Fact>
    Public Sub BlendGlideOfR407C()
        Load("R407C")
        Dim T As Double = 273.15, PL As Double, PV As Double, DL As Double, DV As Double
        prop.FPsat_T(T, PL, PV, DL, DV)
        ' For a blend at one temperature, the bubble pressure lies above the dew pressure.
        Assert.True(PL > PV)
        Assert.Equal(PV, prop.FPdew_T(T))
        Dim TL As Double, TV As Double, D1 As Double, D2 As Double
        prop.FTsat_P(PL, TL, TV, D1, D2)
        Assert.Equal(T, TL, 6)
        ' The glide from bubble to dew temperature at PL must be 4 to 8 K.
        Assert.InRange(TV - TL, 4.0, 8.0)
        Assert.Equal(1, D1 / DL, 6)
        Dim P As Double = 0.5 * (PL + PV), XQ As Double, D As Double, H As Double, S As Double
        Dim HL As Double, HV As Double, SL As Double, SV As Double, CpL As Double, CpV As Double
        prop.FVLeq_PT(P, T, XQ, D, H, S, HL, HV, SL, SV, DL, DV, CpL, CpV)
        ' FVLeq_PT is linear in P, so the midpoint pressure gives quality 0.5.
        Assert.Equal(0.5, XQ, 8)
        Dim T2 As Double
        ' The first call only refreshes HL and HV at PL, so the second can aim at their midpoint.
        prop.FVLeq_PH(PL, H, XQ, T2, D, S, HL, HV, SL, SV, DL, DV, CpL, CpV)
        prop.FVLeq_PH(PL, HL + 0.5 * (HV - HL), XQ, T2, D, S, HL, HV, SL, SV, DL, DV, CpL, CpV)
        Assert.Equal(0.5, XQ, 6)
        Assert.True(T2 > TL And T2 < TV)
    End Sub

    <Fact>
    Public Sub UnknownRefrigerantComesBackMinus999()
        Dim RNo As String = "R999", s(20) As String, n(20) As Double, c As Integer, e(10, 4) As String
        prop.FData(RNo, s, n, c, e)
        ' An unknown number comes back as "-999".
        Assert.Equal("-999", RNo)
    End Sub

    ''' <summary>Every table of the 冷媒 menu loads, with its texts and a saturation state inside its range.</summary>
    <Fact>
    Public Sub EveryMenuRefrigerantLoads()
        For Each RNo As String In {"R12", "R22", "R32", "R123", "R125", "R134a", "R143a", "R152a", "R290", "R600a", "R717", "R718",
                                   "R744", "R1233zd", "R1234yf", "R1234ze", "R1336mzz", "R404A", "R407C", "R410A", "R507A"}
            Dim s(20) As String, n(20) As Double, c As Integer, e(10, 4) As String, R As String = RNo
            prop.FData(R, s, n, c, e)
            Assert.Equal(RNo, R) : Assert.Equal(RNo, s(3))
            ' Blends (names ending in A, plus R407C) carry "MIX" in s(0). Pure fluids are only
            ' checked against themselves.
            Assert.Equal(If(RNo.EndsWith("A") Or RNo = "R407C", "MIX", s(0)), s(0))
            Assert.False(String.IsNullOrEmpty(s(7)), RNo)
            Assert.Equal("EOS", e(0, 0))
            ' T is midway between Trnmin, n(7), and the critical temperature, n(3).
            Dim T As Double = 0.5 * (n(7) + n(3)), PL As Double, PV As Double, DL As Double, DV As Double, TL As Double, TV As Double, v As Double
            prop.FPsat_T(T, PL, PV, DL, DV)
            Assert.InRange(PV, 0.0001, n(4))
            ' The liquid must be denser, and the vapour lighter, than the critical density n(5).
            Assert.True(DL > n(5) And DV < n(5), RNo)
            prop.FTsat_P(PL, TL, TV, DL, DV)
            Assert.Equal(T, TL, 4)
            prop.FVis_TD(T, DL, v) : Assert.InRange(v, 20, 3000)
            prop.FThC_TD(T, DV, v) : Assert.InRange(v, 2, 200)
        Next
    End Sub

    ''' <summary>R718's transport rows against IAPWS at 20 °C (1001.6 μPa·s, 598.4 mW/(m·K)).</summary>
    <Fact>
    Public Sub WaterTransportFitsIapws()
        Load("R718")
        Dim T As Double = 293.15, PL As Double, PV As Double, DL As Double, DV As Double, v As Double
        prop.FPsat_T(T, PL, PV, DL, DV)
        ' 2.3393 kPa is the vapour pressure at 20 °C, checked to 3 decimals.
        Assert.Equal(2.3393, PL, 3)
        prop.FVis_TD(T, DL, v) : Assert.InRange(v, 1001.6 * 0.97, 1001.6 * 1.03)
        prop.FThC_TD(T, DL, v) : Assert.InRange(v, 598.4 * 0.98, 598.4 * 1.02)
    End Sub

    ''' <summary>R717's dilute gas against Fenghour at 0 °C saturation (170.2 μPa·s liquid, 9.06 vapour).</summary>
    <Fact>
    Public Sub AmmoniaViscosityFitsFenghour()
        Load("R717")
        Dim T As Double = 273.15, PL As Double, PV As Double, DL As Double, DV As Double, v As Double
        prop.FPsat_T(T, PL, PV, DL, DV)
        ' Both phases must be within 1% of the quoted values.
        prop.FVis_TD(T, DL, v) : Assert.InRange(v, 170.2 * 0.99, 170.2 * 1.01)
        prop.FVis_TD(T, DV, v) : Assert.InRange(v, 9.06 * 0.99, 9.06 * 1.01)
    End Sub
End Class
