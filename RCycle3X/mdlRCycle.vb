''' <summary>
''' Solves the state points of a vapour-compression cycle and formats thermodynamic property values
''' into fixed-width text lines for display. CycPF takes high-side and low-side specifications,
''' subcooling, superheat and the expansion mode, then fills the pressures, temperatures,
''' enthalpies, entropies and densities for every point. It obtains all of these through the one
''' shared subProp instance. The sCpCvwunit, sDHSCpunit, FsP, sPTHSD and sQPTDHSunit routines
''' convert internal values to display units with cPunit, cTunit and cEunit, and they skip or flag
''' fields holding the -999 sentinel that CycPF writes for undefined values. test_mode writes
''' property tables straight into a text box on frmMain.
''' </summary>
Module mdlRCycle
    ''' <summary>
    ''' One instance is created for the module, and every routine below calls it for property
    ''' evaluations.
    ''' </summary>
    Dim subProp As New PPropLib3.clsPProp3
    ''' <summary>
    ''' Every argument is ByRef, so the computed states come back through the same variables. The
    ''' high side is resolved first, then subcooling, expansion, the low side, superheat and
    ''' compression. DCYCH, DCYCL, DSC and DSH are read according to the mode switches iCYCH, iCYCL,
    ''' iSC and iSH. On invalid input the routine exits early with partial results and writes sErr,
    ''' which is the only place sErr is assigned; a caller reusing sErr therefore sees an old
    ''' message unless it clears the variable first.
    ''' </summary>
    Public Sub CycPF(ByRef iCYCH As Integer, ByRef iCYCL As Integer,
                   ByRef iSC As Integer, ByRef iSH As Integer, ByRef iexpan As Integer,
                   ByRef DCYCH As Double, ByRef DCYCL As Double, ByRef DSC As Double, ByRef DSH As Double,
                   ByRef PH As Double, ByRef PL As Double,
                   ByRef TH1 As Double, ByRef TH2 As Double, ByRef TH3 As Double, ByRef TH4 As Double,
                   ByRef TL1 As Double, ByRef TL2 As Double, ByRef TL3 As Double,
                   ByRef HH1 As Double, ByRef HH2 As Double, ByRef HH3 As Double, ByRef HH4 As Double,
                   ByRef HL1 As Double, ByRef HL2 As Double, ByRef HL3 As Double,
                   ByRef SH1 As Double, ByRef SH2 As Double, ByRef SH3 As Double, ByRef SH4 As Double,
                   ByRef SL1 As Double, ByRef SL2 As Double, ByRef SL3 As Double,
                   ByRef DH1 As Double, ByRef DH2 As Double, ByRef DH3 As Double, ByRef DH4 As Double,
                   ByRef DL1 As Double, ByRef DL2 As Double, ByRef DL3 As Double,
                   ByRef XQ As Double, ByRef THM As Double, ByRef TLM As Double, ByRef sErr As String)

        Dim TH2S As Double, TH3S As Double
        Dim TL2S As Double
        Dim dP As Double
        Dim DTH As Double, DTL As Double
        Dim PH2 As Double, PH3 As Double, PH2S As Double, DH2S As Double, DH3S As Double, DH2X As Double
        Dim PL2 As Double, PL3 As Double, PL2S As Double
        Dim TL21 As Double, DL21 As Double, DL2S As Double, HL21 As Double, SL21 As Double
        Dim VL1 As Double, KL1 As Double, VV1 As Double, KV1 As Double
        Dim HLQ As Double, HVQ As Double, SLQ As Double, SVQ As Double
        Dim xQ2 As Double, H3Sk As Double, H1Lk As Double

        '   ------ Get Pressure & Temp. of High pressure side ------
        Select Case iCYCH
            ' Mode 0: DCYCH is a pressure in display units, scaled by cPunit and checked against
            ' the range 0 to Prnmax.
            Case 0
                PH = DCYCH * cPunit
                If (PH <= 0) Or (PH > Prnmax) Then
                    sErr = "高圧側圧力に誤りがあります"
                    Exit Sub
                End If
                ' Below the critical pressure, the two temperatures and densities at PH fill the
                ' condenser points 3 and 2. At or above it, -999 marks both temperatures as
                ' undefined, and the display routines and the subcooling test treat that value as
                ' "none".
                If PH < CriticalPressure Then
                    subProp.FTsat_P(PH, TH3, TH2, DH3, DH2)
                Else
                    TH2 = -999 : TH3 = -999
                End If


            Case 1
                ' Mode 1: DCYCH is a temperature that must lie between Trnmin and the critical
                ' temperature. PH is then searched so that the mean of the two temperatures at PH
                ' equals THM.
                THM = DCYCH + cTunit
                If THM > CriticalTemperature Then
                    sErr = "高圧側温度が臨界温度を超えています"
                    Exit Sub
                End If
                If THM < Trnmin Then
                    sErr = "高圧側温度が計算可能(" & Trnmin & "K)以下です"
                    Exit Sub
                End If

                ' ------ Pressure for given temp.--------

                subProp.FPsat_T(THM, PH2, PH3, DH3, DH2)
                ' Starting at the mean of the two pressures returned for THM puts the first guess
                ' close to the answer.
                PH = 0.5 * (PH2 + PH3)
                subProp.FTsat_P(PH, TH3, TH2, DH3, DH2)
                TH2S = 0.5 * (TH2 + TH3)
                ' Iterates until the mean temperature is within 0.001 of THM. Each step changes PH
                ' in proportion to the error THM - TH2S, with a fixed slope factor, so a mean that
                ' is too low raises the pressure.
                Do While Math.Abs(THM - TH2S) >= 0.001
                    PH = PH + CriticalPressure * CriticalTemperature / (6.86 * (THM ^ 2)) * Math.Exp(1 - CriticalTemperature / (6.86 * CriticalTemperature)) * (THM - TH2S)
                    subProp.FTsat_P(PH, TH3, TH2, DH3, DH2)
                    TH2S = 0.5 * (TH2 + TH3)
                Loop

            Case 2              'Hコントロールでの経験則からの仮定
                THM = DCYCH + cTunit
                If THM > CriticalTemperature Then
                    sErr = "高圧側温度が臨界温度を超えています"
                    Exit Sub
                End If
                If THM < Trnmin Then
                    sErr = "高圧側温度が計算可能範囲(" & Trnmin & "K)以下です"
                    Exit Sub
                End If

                ' Mode 2 starts TH2 three degrees below the requested mean THM. The outer loop at
                ' the end of the routine then shifts TH2 until the computed mean heat-rejection
                ' temperature matches THM.
                TH2S = THM - 3

                ' If even the starting TH2 lies above the critical temperature, PH is fixed at 100
                ' pressure units above critical, and TH2 is found at the critical density.
                If TH2S > CriticalTemperature Then
                    PH = CriticalPressure + 100
                    subProp.FT_PD(PH, CriticalDensity, TH2, DH2X)
                Else
                    ' ------ Pressure for given temp.--------
                    TH2 = TH2S
                    ' PH comes from the second pressure returned for TH2. TH3 is then the other
                    ' temperature at that pressure.
                    subProp.FPsat_T(TH2, PH2S, PH, DH2S, DH2)
                    subProp.FTsat_P(PH, TH3, TH3S, DH3, DH3S)

                End If

        End Select
        ' Enthalpy and entropy of points 2 and 3 are computed only below or at the critical
        ' pressure. Above it, HH2 and SH2 keep the values they were passed in with.
        If PH <= CriticalPressure Then
            subProp.FH_TD(TH2, DH2, HH2) : subProp.FH_TD(TH3, DH3, HH3)
            subProp.FS_TD(TH2, DH2, SH2) : subProp.FS_TD(TH3, DH3, SH3)
        End If

        ' Outer loop: runs once unless iCYCH is 2, in which case it repeats with a corrected TH2
        ' until H1Lk converges to THM.
        Do

            Select Case iSC
                ' Mode 0 reads DSC as a subcooling difference below TH3. Mode 1 reads it as the
                ' absolute outlet temperature, and DTH is derived from it.
                Case 0
                    DTH = DSC
                    TH4 = TH3 - DTH
                Case 1
                    TH4 = DSC + cTunit
                    DTH = TH3 - TH4
            End Select

            ' Zero or negative subcooling puts the condenser outlet at the bubble point TH3; above
            ' the critical pressure (TH3 = -999) the given outlet temperature stands.
            If DTH <= 0 And TH3 <> -999 Then
                TH4 = TH3 : DH4 = DH3
            Else
                subProp.FD_PT(PH, TH4, DH4)
            End If
            subProp.FH_TD(TH4, DH4, HH4) : subProp.FS_TD(TH4, DH4, SH4)

            ' Expansion mode 0 carries the enthalpy HH4 to the low side; any other value carries
            ' the entropy SH4. The other quantity is then solved at PL.
            If iexpan = 0 Then
                HL1 = HH4
            Else
                SL1 = SH4
            End If

            Select Case iCYCL
                Case 0
                    ' If the low pressure exceeds PH, the routine stops with an error. The
                    ' equilibrium call then returns the quality XQ and the state of point 1 from
                    ' PL and the carried enthalpy or entropy.
                    PL = DCYCL * cPunit
                    If PL > PH Then
                        sErr = "低圧側圧力が高圧側圧力を超えています"
                        Exit Sub
                    End If
                    subProp.FTsat_P(PL, TL21, TL2, DL2S, DL2)
                    If iexpan = 0 Then
                        subProp.FVLeq_PH(PL, HL1, XQ, TL1, DL1, SL1, VL1, KL1, VV1, KV1, HLQ, HVQ, SLQ, SVQ)
                    Else
                        subProp.FVLeq_PS(PL, SL1, XQ, TL1, DL1, HL1, VL1, KL1, VV1, KV1, HLQ, HVQ, SLQ, SVQ)
                    End If

                    '       ------ for given input temperature

                Case 1
                    ' Mode 1: DCYCL is the target temperature TLM. It must not exceed the
                    ' condenser outlet TH4 or fall below Trnmin.
                    TLM = DCYCL + cTunit        '入力データ数値
                    If TLM > TH4 Then
                        sErr = "蒸発温度が高圧出口温度を超えています"
                        Exit Sub
                    End If
                    If TLM < Trnmin Then
                        sErr = "蒸発温度が計算可能範囲(" & Trnmin & ")以下です"
                        Exit Sub
                    End If
                    subProp.FPsat_T(TLM, PL2, PL3, DL1, DL2S)
                    ' The initial PL sits 20% of the way from PL2 to PL3. Setting TL2S = TLM makes
                    ' the first correction in the loop zero, so the first pass simply evaluates
                    ' that starting pressure.
                    PL = 0.2 * (PL3 - PL2) + PL2
                    TL2S = TLM
                    ' Each pass adjusts PL by the previous error, re-solves the expanded point 1
                    ' and measures dP as the temperature error. For example, if TLM = 260 and a
                    ' pass yields TL2S = 260.5, then dP = 0.5, and the next correction lowers PL
                    ' because TLM - TL2S is -0.5.
                    Do
                        PL = PL + CriticalPressure * CriticalTemperature / (6.86 * (TLM ^ 2)) * Math.Exp(1 - CriticalTemperature / (6.86 * CriticalTemperature)) * (TLM - TL2S) '近似式
                        subProp.FTsat_P(PL, TL21, TL2, DL21, DL2)
                        If iexpan = 0 Then
                            subProp.FH_TD(TL21, DL21, HL21)
                            ' If HL1 is below the enthalpy HL21 of the first state at PL, point 1
                            ' is forced to XQ = 0 and solved from PL and HL1 directly. The target
                            ' then becomes the mean of TL2 and TL21 instead of the mean of TL1 and
                            ' TL2.
                            If HL21 > HL1 Then
                                XQ = 0
                                subProp.FTD_PH(PL, HL1, TL1, DL1) '予測される飽和液体のデータを計算
                                subProp.FS_TD(TL1, DL1, SL1)
                                TL2S = 0.5 * (TL2 + TL21)
                                dP = TL2S - TLM
                            Else
                                subProp.FVLeq_PH(PL, HL1, XQ, TL1, DL1, SL1, VL1, KL1, VV1, KV1, HLQ, HVQ, SLQ, SVQ)
                                TL2S = 0.5 * (TL1 + TL2)
                                dP = (TL2S - TLM)
                            End If
                        Else
                            subProp.FS_TD(TL21, DL21, SL21)
                            ' Same branching as the enthalpy case, but it compares the carried
                            ' entropy SL1 with SL21 for isentropic expansion.
                            If SL21 > SL1 Then
                                XQ = 0
                                subProp.FTD_PS(PL, SL1, TL1, DL1)
                                subProp.FH_TD(TL1, DL1, HL1)
                                TL2S = 0.5 * (TL2 + TL21)
                                dP = TL2S - TLM
                            Else
                                subProp.FVLeq_PS(PL, SL1, XQ, TL1, DL1, HL1, VL1, KL1, VV1, KV1, HLQ, HVQ, SLQ, SVQ)

                                TL2S = 0.5 * (TL1 + TL2)
                                dP = TL2S - TLM
                            End If
                        End If

                    Loop While Math.Abs(dP) >= 0.001 'これより大きい時繰り返し実施

                ' Mode 2 evaluates the low side only once here. The inner loop below then corrects
                ' TL2 until the mean heat-absorption temperature H3Sk matches TLM.
                Case 2
                    TLM = DCYCL + cTunit
                    If TLM > CriticalTemperature Then
                        sErr = "入力温度が臨界温度を超えています"
                        Exit Sub
                    End If
                    subProp.FPsat_T(TLM, PL2, PL3, DL2S, DL1)
                    PL = 0.2 * (PL3 - PL2) + PL2
                    subProp.FTsat_P(PL, TL21, TL2, DL21, DL2)
                    ' ------ Pressure for given temp.--------
                    If iexpan = 0 Then
                        subProp.FVLeq_PH(PL, HL1, XQ, TL1, DL1, SL1, VL1, KL1, VV1, KV1, HLQ, HVQ, SLQ, SVQ)
                    Else
                        subProp.FVLeq_PS(PL, SL1, XQ, TL1, DL1, HL1, VL1, KL1, VV1, KV1, HLQ, HVQ, SLQ, SVQ)
                    End If

            End Select

            ' Inner loop: exits after one pass unless iCYCL is 2.
            Do
                Select Case iSH
                    Case 0
                        ' Mode 0 reads DSH as superheat above TL2. Zero reuses DL2 instead of
                        ' recomputing the density.
                        If DSH = 0 Then
                            TL3 = TL2 : DL3 = DL2
                        Else
                            TL3 = TL2 + DSH
                            subProp.FD_PT(PL, TL3, DL3)
                        End If
                    Case 1
                        ' Mode 1 reads DSH as the evaporator outlet temperature. Any value at or
                        ' below TL2 is raised to TL2.
                        TL3 = DSH + cTunit
                        DTL = TL3 - TL2
                        If DTL <= 0 Then
                            TL3 = TL2 : DL3 = DL2
                        Else
                            subProp.FD_PT(PL, TL3, DL3)
                        End If
                    Case 2   '最小スイング温度CompExaustを指定
                        ' Mode 2 reads DSH as the compressor outlet temperature TH1, which must
                        ' not be below TH2. This mode leaves TL3 and DL3 unchanged.
                        TH1 = DSH + cTunit
                        If TH2 > TH1 Then
                            sErr = "圧縮機出口温度が凝縮温度を下回っています"
                            Exit Sub
                        End If
                End Select
                subProp.FH_TD(TL3, DL3, HL3) : subProp.FS_TD(TL3, DL3, SL3)
                subProp.FH_TD(TL2, DL2, HL2) : subProp.FS_TD(TL2, DL2, SL2)

                ' Compression keeps the entropy of the evaporator outlet, so point 1 on the high
                ' side is found at PH with entropy SL3.
                SH1 = SL3 'H1Sを求める
                ' Below the critical pressure, an entropy lower than SH2 sends point 1 through the
                ' equilibrium solver, which also returns a quality in xQ2. Otherwise it is solved
                ' as a single state from PH and SH1.
                If (PH <= CriticalPressure) And (SH1 < SH2) Then
                    subProp.FVLeq_PS(PH, SH1, xQ2, TH1, DH1, HH1, VL1, KL1, VV1, KV1, HLQ, HVQ, SLQ, SVQ)
                Else
                    subProp.FTD_PS(PH, SH1, TH1, DH1) ' enthalpy after compression
                    subProp.FH_TD(TH1, DH1, HH1)
                End If

                ' At constant pressure dH = T dS, so this ratio of enthalpy change to entropy
                ' change across the evaporator is the mean temperature of heat absorption.
                H3Sk = (HL3 - HL1) / (SL3 - SL1) '飽和蒸気線の傾き
                ' The same ratio between the compressor outlet and the condenser outlet gives the
                ' mean temperature of heat rejection at PH.
                H1Lk = (HH1 - HH4) / (SH1 - SH4) '圧縮後の飽和蒸気線の傾き
                If (iCYCL = 2) And (Math.Abs(TLM - H3Sk) > 0.01) Then 'Hコントロール時の圧縮機入り口かつ収束していない時の補正
                    ' The mismatch is subtracted from TL2. For example, with TLM = 270 and H3Sk =
                    ' 271.2, TL2 drops by 1.2, the low pressure is re-derived from the new TL2,
                    ' and point 1 is re-solved.
                    TL2 = TL2 - (H3Sk - TLM)
                    subProp.FPsat_T(TL2, PL2S, PL, DL2S, DL2)
                    If iexpan = 0 Then
                        subProp.FVLeq_PH(PL, HL1, XQ, TL1, DL1, SL1, VL1, KL1, VV1, KV1, HLQ, HVQ, SLQ, SVQ)
                    Else
                        subProp.FVLeq_PS(PL, SL1, XQ, TL1, DL1, HL1, VL1, KL1, VV1, KV1, HLQ, HVQ, SLQ, SVQ)
                    End If
                Else
                    ' On convergence, or in low-side modes other than 2, TLM is overwritten with
                    ' the computed mean temperature and returned to the caller.
                    TLM = H3Sk
                    Exit Do
                End If
            Loop

            If (iCYCH = 2) And (Math.Abs(THM - H1Lk) > 0.01) Then 'Hコントロール時の凝縮器出力
                ' The condenser temperature is shifted by the mismatch between H1Lk and THM. PH,
                ' point 3 and the enthalpies are then redone, and the whole cycle from subcooling
                ' onward is solved again.
                TH2 = TH2 - (H1Lk - THM)
                If PH < CriticalPressure Then
                    subProp.FPsat_T(TH2, PH2S, PH, DH2S, DH2)
                    subProp.FTsat_P(PH, TH3, TH3S, DH3, DH3S)
                    subProp.FH_TD(TH3, DH3, HH3)
                    subProp.FH_TD(TH2, DH2, HH2)
                Else
                    ' At or above the critical pressure, the new PH is taken at TH2 and the
                    ' critical density.
                    subProp.FP_TD(TH2, CriticalDensity, PH)
                End If
            Else
                ' On convergence, or in high-side modes other than 2, THM returns the computed
                ' mean heat-rejection temperature.
                THM = H1Lk
                Exit Do
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Only the one-character modes "P" and "T" do any work; any other string falls through without
    ''' computing anything.
    ''' </summary>
    Public Sub calProp(ByRef icalmode As String,
                                                  ByRef Pin As Double, ByRef Tin As Double, ByRef Din As Double,
                                                  ByRef Hin As Double, ByRef Sin As Double,
                                                  ByRef P() As String, ByRef T() As String, ByRef D() As String,
                                                  ByRef H() As String, ByRef S() As String, ByRef Cp() As String, ByRef Cv() As String, ByRef Vis() As String, ByRef Thc() As String, ByRef XQ As Double)
        Dim TempL As Double, TempV As Double, PressL As Double, PressV As Double
        Dim Dl As Double, Dv As Double
        Dim Hl As Double, Hv As Double
        Dim Sl As Double, Sv As Double
        Dim CpDl As Double, CpDv As Double
        Dim CvDl As Double, CvDv As Double
        Dim VisL As Double, VisV As Double

        If icalmode.Length = 1 Then
            Select Case icalmode
                Case "P"
                    ' Mode P takes both phase temperatures and densities at Pin. The pressure for
                    ' both phases is Pin itself.
                    subProp.FTsat_P(Pin, TempL, TempV, Dl, Dv)
                    PressL = Pin
                    PressV = Pin
                Case "T"
                    ' Mode T uses Tin for both phases. Enthalpy, entropy, Cp, Cv and viscosity are
                    ' evaluated separately at the two densities returned for Tin.
                    subProp.FPsat_T(Tin, PressL, PressV, Dl, Dv)
                    TempL = Tin
                    TempV = Tin
                    subProp.FH_TD(TempL, Dl, Hl)
                    subProp.FH_TD(TempV, Dv, Hv)
                    subProp.FS_TD(TempL, Dl, Sl)
                    subProp.FS_TD(TempV, Dv, Sv)
                    subProp.FCp_TD(TempL, Dl, CpDl)
                    subProp.FCp_TD(TempV, Dv, CpDv)
                    subProp.FCv_TD(TempL, Dl, CvDl)
                    subProp.FCv_TD(TempV, Dv, CvDv)
                    subProp.FVis_TD(TempL, Dl, VisL)
                    subProp.FVis_TD(TempV, Dv, VisV)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Builds one line of fixed-width fields. Each field gets trailing blanks and is then cut by
    ''' Substring, so short values are padded and long ones truncated, keeping the columns aligned.
    ''' </summary>
    Public Sub sCpCvwunit(ByRef Cp As Double, ByRef Cv As Double, ByRef Kapa As Double, ByRef w As Double, ByRef sLine As String)
        Dim sUmi As String, Ib As Integer

        ' The Cp and Cv fields are 18 characters wide when sEunit is "kg" and 17 otherwise.
        If sEunit = "kg" Then Ib = 0 Else Ib = 1
        sLine = "Cp="
        sUmi = (Cp / cEunit).ToString("g4")
        ' Cp is divided by cEunit before formatting to four significant digits. For example, Cp =
        ' 1.234 with "kg" gives "Cp=1.234 kJ/kgK" (15 characters) plus three blanks.
        sLine = (sLine & sUmi & " kJ/" & sEunit & "K          ").Substring(0, 18 - Ib)
        sUmi = (Cv / cEunit).ToString("g4")
        sLine = sLine + ("Cv=" & sUmi & " kJ/" & sEunit & "K          ").Substring(0, 18 - Ib)
        ' soundvelosity
        sLine = sLine + ("w =" & w.ToString("#0.0") & " m/s             ").Substring(0, 18)
        ' A Kapa of -999 drops the κ field entirely, so the line ends after the speed of sound.
        If Kapa <> -999 Then
            sLine = sLine + ("κ=" & Kapa.ToString("g4") & "            ").Substring(0, 17)
        End If

    End Sub

    ''' <summary>
    ''' Each of density, enthalpy, entropy and Cp is appended only when it is not -999. Missing
    ''' values therefore shift the later fields left rather than leaving gaps.
    ''' </summary>
    Public Sub sDHSCpunit(ByRef DM As Double, ByRef HM As Double, ByRef SM As Double, ByRef CpM As Double, ByRef sLine As String)
        'Cp比熱
        Dim sUmi As String
        Dim rHM As Double, rDM As Double, rSM As Double, rCpM As Double, b As Integer
        If sEunit = "kg" Then b = 0 Else b = 1
        sLine = ""
        If DM <> -999 Then
            ' Density is multiplied by cEunit, while the per-mass quantities below are divided by
            ' it.
            rDM = DM * cEunit
            ' Density formatting: 10000 and above has no decimals, below 1 has four decimals, and
            ' anything else has five significant digits.
            If rDM >= 10000 Then
                sUmi = rDM.ToString("##0000")
            ElseIf rDM < 1 Then
                sUmi = rDM.ToString("0.0000")
            Else
                sUmi = rDM.ToString("g5")
            End If
            sLine = sLine & ("ρ=" & sUmi & " " & sEunit & "/㎥          ").Substring(0, 16 - b)
        End If

        If HM <> -999 Then
            rHM = HM / cEunit
            If rHM >= 10000 Then
                sLine = sLine & ("H =" & rHM.ToString("##0000") & " kJ/" & sEunit & "          ").Substring(0, 18 - b)
            Else
                sLine = sLine & ("H =" & rHM.ToString("g4") & " kJ/" & sEunit & "          ").Substring(0, 18 - b)
            End If
        End If
        If SM <> -999 Then
            rSM = SM / cEunit
            sLine = sLine + ("S =" & rSM.ToString("g4") & " kJ/" & sEunit & "K          ").Substring(0, 18 - b)
        End If
        If CpM <> -999 Then
            rCpM = CpM / cEunit
            If rCpM >= 1000 Then
                sUmi = rCpM.ToString("##0000")
            Else
                sUmi = rCpM.ToString("g4")
            End If
            sLine = sLine + ("Cp=" & sUmi & " kJ/" & sEunit & "K          ").Substring(0, 18 - b)
        End If

    End Sub
    Public Function FsP(ByRef PK As Double) As String
        Dim PR As Double
        ' Divides by cPunit, then picks a format by magnitude so the digit count stays near six.
        ' For example, 5.2 gives "5.2000" and 123.456 gives "123.46".
        PR = PK / cPunit
        If PR >= 10000 Then
            FsP = PR.ToString("000000")
        ElseIf PR >= 1000 Then
            FsP = PR.ToString("0000.0")
        ElseIf PR >= 100 Then
            FsP = PR.ToString("000.00")
        ElseIf PR >= 10 Then
            FsP = PR.ToString("00.000")
        Else
            FsP = PR.ToString("0.0000")
        End If
    End Function
    Public Sub sPTHSD(ByRef PK As Double, ByRef TK As Double, ByRef HM As Double,
                      ByRef SM As Double, ByRef DM As Double, ByRef sLine As String)
        Dim PR As Double, Tr As Double, rHM As Double
        Dim rSM As Double, rDM As Double, sUmi As String

        sLine = ""
        ' A temperature of -999, the value CycPF sets above the critical pressure, replaces the
        ' whole row with a supercritical marker.
        If TK = -999 Then
            sLine = "  --- 超臨界　-----         "
            Exit Sub
        End If


        PR = PK / cPunit
        ' Pressures below 0.01 use exponent notation to keep the 10-character column readable.
        If PR < 0.01 Then sUmi = PR.ToString("0.000e-0") Else sUmi = PR.ToString("g5")
        sLine = sLine + (sUmi & "          ").Substring(0, 10)

        Tr = TK - cTunit
        ' In a custom numeric format, the blanks inside the format string are copied literally, so
        ' the output is already padded before it is cut to 10 characters.
        sLine = sLine + Tr.ToString("#0.0          ").Substring(0, 10)

        rHM = HM / cEunit
        rSM = SM / cEunit
        rDM = DM * cEunit
        If rHM < 1000 Then
            sLine = sLine + rHM.ToString("#0.00          ").Substring(0, 11)
        Else
            sLine = sLine + (rHM.ToString("G5") + "          ").Substring(0, 11)
        End If
        If rSM < 1 Then
            sLine = sLine + rSM.ToString("#0.0000          ").Substring(0, 11)
        Else
            sLine = sLine + (rSM.ToString("G5") + "          ").Substring(0, 11)
        End If
        If rDM >= 10 Then
            sUmi = rDM.ToString("G5")
        Else
            sUmi = rDM.ToString("0.0000")
        End If
        sLine = sLine + (sUmi + "          ").Substring(0, 10)
    End Sub
    Public Sub sQPTDHSunit(ByRef XQ As Double, ByRef PK As Double, ByRef TK As Double, ByRef DM As Double,
                          ByRef HM As Double, ByRef SM As Double, ByRef sLine As String)
        Dim rP As Double, rH As Double, rD As Double, sUmi As String
        Dim rS As Double, rT As Double
        Dim Ib As Integer
        If sEunit = "kg" Then Ib = 0 Else Ib = 1

        ' The quality always comes first, in an 18-character field. The fields after it follow the
        ' same -999 skip rule as sDHSCpunit.
        sLine = ("XQ=" & XQ.ToString("0.0000") & "              ").Substring(0, 18)
        If PK <> -999 Then
            sLine = sLine + "P ="
            rP = PK / cPunit
            If rP >= 10000 Then
                sUmi = rP.ToString("##0000")
            ElseIf rP <= 1 Then
                sUmi = rP.ToString("0.0000")
            Else
                sUmi = rP.ToString("g5")
            End If
            ' The cut applies to the whole line, so the pressure field ends exactly at column 36
            ' after the 18-character quality.
            sLine = (sLine + sUmi + " " + sPunit + "          ").Substring(0, 36)
        End If
        If TK <> -999 Then
            rT = TK - cTunit
            sLine = sLine + ("T =" & rT.ToString("#0.00 ") & sTunit & "         ").Substring(0, 18)
        End If

        If DM <> -999 Then
            rD = DM * cEunit
            If rD >= 10000 Then
                sUmi = rD.ToString("##0000")
            ElseIf rD < 1 Then
                sUmi = rD.ToString("0.0000")
            Else
                sUmi = rD.ToString("g5")
            End If
            sLine = sLine & ("ρ=" & sUmi & " " & sEunit & "/㎥          ").Substring(0, 16 - Ib)
        End If
        If HM <> -999 Then
            rH = HM / cEunit
            If rH >= 10000 Then
                sLine = sLine & ("H =" & rH.ToString("##0000") & " kJ/" & sEunit & "          ").Substring(0, 18 - Ib)
            Else
                sLine = sLine & ("H =" & rH.ToString("g4") & " kJ/" & sEunit & "          ").Substring(0, 18 - Ib)
            End If
        End If
        If SM <> -999 Then
            rS = SM / cEunit
            sLine = sLine + ("S =" & rS.ToString("g4") & " kJ/" & sEunit & "K          ").Substring(0, 18 - Ib)
        End If
    End Sub
    ''' <summary>
    ''' Writes property tables into rtxtAns1 according to Data1. Values other than -888 and -777
    ''' produce only the header and end lines.
    ''' </summary>
    Public Sub test_mode(ByRef Data1 As Double)
        Dim Pr As Double, Pl As Double
        Dim dP As Double, dT As Double
        Dim PH2S As Double, PH2 As Double
        Dim Tr As Double, DH2 As Double, DH2S As Double
        Dim TL2 As Double, TL3 As Double, TL21 As Double, DL2 As Double, DL21 As Double
        Dim wl As Double, wv As Double
        Dim VisL As Double, VisV As Double
        Dim ThcL As Double, ThcV As Double
        ' The box is cleared first. Each later assignment to SelectedText inserts text at the
        ' caret, which builds the output in order.
        frmMain.rtxtAns1.Clear()
        frmMain.rtxtAns1.SelectedText = "  test mode" & vbCrLf

        Tr = Trnmin

        Select Case Data1
            Case -888
                Do
                    subProp.FPsat_T(Tr, PH2, PH2S, DH2, DH2S)
                    ' For each temperature, the second pressure is converted back to temperatures.
                    ' dT and dP show how far those round-trip temperatures differ from Tr.
                    subProp.FTsat_P(PH2S, TL2, TL3, DL2, DH2S)
                    ' For "MIX", TL2 is recomputed from the first pressure, so dT compares against
                    ' that one instead.
                    If CasNumber = "MIX" Then subProp.FTsat_P(PH2, TL2, TL21, DH2, DL21)
                    dT = Tr - TL2
                    dP = Tr - TL3
                    frmMain.rtxtAns1.SelectedText = "   FD_PT：" & Tr & "  " & PH2.ToString("G4") & "  " & PH2S.ToString("g5") _
                    & "  " & dT.ToString(" #0.00000") & dP.ToString(" #0.000") & vbCrLf
                    Pl = subProp.FPdew_T(Tr)
                    Tr = Tr + 10
                Loop While Tr <= CriticalTemperature
            Case -777
                ' Starts at Trnmin rounded to the nearest multiple of 25. For example, 90 gives
                ' Int(4.1) * 25 = 100. Rows then step by 25 up to the critical temperature.
                Tr = Int((Trnmin + 12.5) / 25) * 25
                Do
                    subProp.FPsat_T(Tr, Pr, PH2S, DH2, DH2S)
                    subProp.FW_TD(Tr, DH2, wv)
                    subProp.FW_TD(Tr, DH2S, wl)
                    subProp.FVis_TD(Tr, DH2, VisV)
                    subProp.FVis_TD(Tr, DH2S, VisL)
                    subProp.FThC_TD(Tr, DH2, ThcV)
                    subProp.FThC_TD(Tr, DH2S, ThcL)
                    frmMain.rtxtAns1.SelectedText = "  T=" & Tr & "  " & Pr.ToString("G4") & "  " & PH2S.ToString("g5") _
                        & "  " & wv.ToString("g4") & "  " & wl.ToString("g4") & "    " & ThcV.ToString("G4") & "  " & ThcL.ToString("g5") _
                        & "  " & VisV.ToString("g4") & "  " & VisL.ToString("g4") & vbCrLf
                    Tr = Tr + 25
                Loop While Tr <= CriticalTemperature
                ' This second table holds the temperature at 400 and passes Pl as the density
                ' argument. It produces five rows, at densities 2, 4, 6, 8 and 10.
                Tr = 400
                Pl = 2
                Do

                    subProp.FP_TD(Tr, Pl, Pr)
                    subProp.FW_TD(Tr, Pl, wv)
                    subProp.FVis_TD(Tr, Pl, VisV)
                    subProp.FThC_TD(Tr, Pl, ThcV)
                    frmMain.rtxtAns1.SelectedText = "  T=" & Tr & "  " & Pr.ToString("G4") & "  " & Pl.ToString("g5") _
                        & "  " & wv.ToString("g4") & "    " & ThcV.ToString("G4") & "  " & VisV.ToString("g5") & vbCrLf
                    Pl = Pl + 2
                Loop While Pl <= 10

        End Select
        frmMain.rtxtAns1.SelectedText = "  test mode end" & vbCrLf
    End Sub

End Module
