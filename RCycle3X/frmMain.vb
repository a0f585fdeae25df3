''' <summary>
''' Drives refrigerant calculations from one window. The first is a vapour-compression cycle built
''' from high- and low-side conditions, subcooling and superheat. The second estimates a single
''' state from two given quantities. Choosing a refrigerant, at load or from the menu, sets
''' RegistryNumber and calls SelectRef, which copies the fluid's constants and valid ranges from
''' subProp into shared variables that both calculation handlers read. Inputs are moved into working
''' units with cTunit, cPunit and cEunit before reaching subProp and are moved back for display.
''' Every result is written as text into rtxtAns1, which the copy, paste, print, save and clear menu
''' items then act on.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' The one property-library instance this form calls directly: SelectRef uses it to load a
    ''' fluid with FData, and btnCal_Click uses it for every state evaluation it makes.
    ''' </summary>
    Dim subProp As New PPropLib3.clsPProp3()

    ''' <summary>
    ''' Restores the saved unit names, mirrors them on frmEnv's radio buttons, then loads R32 so
    ''' that range limits and molar mass are set before either calculation button can be pressed.
    ''' subEnv is called before SelectRef, after it and again at the end. SelectRef's label text and
    ''' its choice of cEunit depend on the unit variables, so the settings are read first.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sTunit = My.Settings._sTunit
        sPunit = My.Settings._sPunit
        sEunit = My.Settings._sEunit

        ' Only the exact text "K" selects the K button; any other saved value falls to the other
        ' button. The pressure and energy checks below work the same way with "kPa" and "kg".
        If sTunit = "K" Then
            frmEnv.rbtnTunitK.Checked = True
        Else
            frmEnv.rbtnTunitC.Checked = True
        End If
        If sPunit = "kPa" Then
            frmEnv.rbtnPunitK.Checked = True
        Else
            frmEnv.rbtnPunitM.Checked = True
        End If
        If sEunit = "kg" Then
            frmEnv.rbtnEunitg.Checked = True
        Else
            frmEnv.rbtnEunitM.Checked = True
        End If
        subEnv()

        ' R32 is the refrigerant loaded on every start. The menu handlers below repeat this same
        ' pair of steps: set RegistryNumber, then call SelectRef.
        RegistryNumber = "R32"
        SelectRef(RegistryNumber)

        subEnv()

        ' If RegistryNumber reads "-999" after these calls, the program stops at once with End,
        ' before any tab or button is set up.
        If RegistryNumber = "-999" Then End

        ' Because the tab index is forced to 0 just before the Select Case, only the cycle branch
        ' runs at start-up. That branch makes btnCyc the Enter-key button and puts focus on
        ' cmbCycH.
        TabControl1.SelectedIndex = 0

        Select Case TabControl1.SelectedIndex
            Case 0 '冷凍サイクル
                Me.AcceptButton = btnCyc
                Me.ActiveControl = cmbCycH
                cmbCycH.SelectedItem = 1
                cmbCycL.SelectedItem = 2
                Me.ActiveControl = cmbCycH
            Case 1 '物性推算
                Me.AcceptButton = btnCal
                cmbDin1.SelectedItem = 1
                cmbDin2.SelectedItem = 2

        End Select

        subEnv()

    End Sub


    ''' <summary>
    ''' Loads one refrigerant's data from subProp.FData into the shared variables used by both
    ''' calculation handlers. It then derives the enthalpy and entropy bounds that btnCal_Click
    ''' checks against and rewrites lblRNo with the valid ranges. RNo is only read here. Only the
    ''' first four strings and the first sixteen numbers are copied out; ChData and RNum are not
    ''' used after the call.
    ''' </summary>
    Private Sub SelectRef(ByRef RNo As String)
        Dim sRData(20) As String, RData(20) As Double, RNum As Integer
        Dim ChData(10, 4) As String
        Dim rdp As Double

        subProp.FData(RNo, sRData, RData, RNum, ChData)
        ' Values are taken by position: string slots 0 to 3 and numeric slots 0 to 15. If FData's
        ' ordering changed, a value such as the critical pressure would land in the wrong variable
        ' with no error.
        CasNumber = sRData(0)
        Component = sRData(1)
        ChmiEqu = sRData(2)
        Name2 = sRData(3)
        MolarMass = RData(0)
        Ttrip = RData(1)
        BoilingTemperature = RData(2)
        CriticalTemperature = RData(3)
        CriticalPressure = RData(4)
        CriticalDensity = RData(5)
        Omega = RData(6)
        Trnmin = RData(7)
        Trnmax = RData(8)
        Prnmax = RData(9)
        Drnmax = RData(10)
        Tceos = RData(11)
        Dceos = RData(12)
        Pceos = RData(13)
        SecondaryCriticalTemperature = RData(14)
        SecondaryCriticalPressure = RData(15)

        ' A density of 10^-8 stands for an almost empty gas. Hmax and Smax are evaluated at the
        ' highest valid temperature with that density. Hmin and Smin are evaluated at the lowest
        ' valid temperature with the highest valid density. btnCal_Click rejects H or S inputs
        ' outside these pairs.
        rdp = 10 ^ -8

        Call subProp.FH_TD(Trnmax, rdp, Hmax)
        Call subProp.FS_TD(Trnmax, rdp, Smax)
        Call subProp.FH_TD(Trnmin, Drnmax, Hmin)
        Call subProp.FS_TD(Trnmin, Drnmax, Smin)

        ' cEunit multiplies H and S inputs and divides density inputs. With a molar mass of 52.02,
        ' 400 kJ/kg becomes 20808 and 1000 kg/m³ becomes about 19.22. The results are divided back
        ' by cEunit for display. On the molar basis it stays 1.
        If sEunit = "kg" Then cEunit = MolarMass

        ' Limits are shown in display units: cTunit is subtracted from temperatures and the
        ' pressure limit is divided by cPunit. The format "#0.00～" puts the range sign after the
        ' first number. So with a cTunit of 273.15, a Trnmin of 200 and a Trnmax of 400 read as
        ' -73.15～126.85.
        lblRNo.Text = RNo & "　　計算可能範囲：温度=" & (Trnmin - cTunit).ToString("#0.00～") & (Trnmax - cTunit).ToString("#0.00") & sTunit & "  圧力= ～" & (Prnmax / cPunit).ToString("#0.0") & sPunit
    End Sub

    ''' <summary>
    ''' Reads the cycle inputs and passes them to CycPF together with every result variable, then
    ''' prints performance figures and a state table. Afterwards the code reads back pressures Ph
    ''' and Pl, the quality Xq, two representative temperatures, a status text, and T, H, S and
    ''' density for seven points. As the printed row labels show, points 1 to 7 are: compressor
    ''' inlet and outlet, high-side dew and bubble points, expansion inlet and outlet, and low-side
    ''' dew point.
    ''' </summary>
    Private Sub btnCyc_Click(sender As Object, e As EventArgs) Handles btnCyc.Click
        Dim Pco As Double, Pei As Double, SCo As Double, SHi As Double
        Dim Nins As Integer, Nouts As Integer, Ncmp As Integer, Nsub As Integer, Nsh As Integer
        Dim Ph As Double, Pl As Double,
        T2 As Double, T3 As Double, T4 As Double, T5 As Double, T6 As Double, T7 As Double, T1 As Double,
        H2 As Double, H3 As Double, H4 As Double, H5 As Double, H6 As Double, H7 As Double, H1 As Double,
        S2 As Double, S3 As Double, S4 As Double, S5 As Double, S6 As Double, S7 As Double, S1 As Double,
        D2 As Double, D3 As Double, D4 As Double, D5 As Double, D6 As Double, D7 As Double, D1 As Double,
        Xq As Double, Tmh As Double, Tml As Double
        Dim Wc As Double, Wcv As Double, Wr As Double, Wrv As Double, Hd As Double, Qe As Double, Whcv As Double, Qev As Double,
        COPh As Double, COPr As Double
        Dim StrOut As String, CycStr As String
        Dim Degt As Integer


        If sEunit = "kg" Then
            Degt = 0
        Else
            Degt = 1
        End If

        '冷凍サイクルの計算
        Nins = cmbCycH.SelectedIndex
        ' CDbl throws on text that is not a number, so an empty or mistyped field shows a message
        ' and leaves before CycPF is called. The same guard is repeated for each of the four
        ' fields. The combo index read just before is passed on as is, including -1 when nothing
        ' is selected.
        Try
            Pco = CDbl(txtCycH.Text)
        Catch ex As Exception
            MsgBox("高圧側が入力されていません", MsgBoxStyle.ApplicationModal, "入力エラー")
            Exit Sub
        End Try

        Nouts = cmbCycL.SelectedIndex
        Try
            Pei = CDbl(txtCycL.Text)
        Catch ex As Exception
            MsgBox("低圧側が入力されていません", MsgBoxStyle.ApplicationModal, "入力エラー")
            Exit Sub
        End Try

        Nsub = cmbSC.SelectedIndex
        Try
            SCo = CDbl(txtSC.Text)
        Catch ex As Exception
            MsgBox("サブクールが入力されていません", MsgBoxStyle.ApplicationModal, "入力エラー")
            Exit Sub
        End Try

        Nsh = cmbSH.SelectedIndex
        Try
            SHi = CDbl(txtSH.Text)
        Catch ex As Exception
            MsgBox("スーパーヒートが入力されていません", MsgBoxStyle.ApplicationModal, "入力エラー")
            Exit Sub
        End Try

        '減圧条件
        If Not rbtnch.Checked Then
            ' Ncmp is 1 when rbtnch is checked and 0 otherwise; how the value is used is decided
            ' inside CycPF.
            Ncmp = 0
        Else
            Ncmp = 1
        End If

        ' CycStr starts as "OK". After CycPF, results are printed only if it still reads "OK"; any
        ' other text is shown as the input error at the end.
        CycStr = "OK"
        Call CycPF(Nins, Nouts, Nsub, Nsh, Ncmp, Pco, Pei, SCo, SHi, Ph, Pl,
        T2, T3, T4, T5, T6, T7, T1, H2, H3, H4, H5, H6, H7, H1,
        S2, S3, S4, S5, S6, S7, S1, D2, D3, D4, D5, D6, D7, D1,
        Xq, Tmh, Tml, CycStr)


        ' Setting SelectedText inserts at the caret and replaces any selected text, so output
        ' lands wherever the caret is, not strictly at the end. This line adds a separating line
        ' break only when the box already holds text.
        If rtxtAns1.TextLength > 0 Then rtxtAns1.SelectedText = vbCrLf
        'Rcycle3X画面出し
        If CycStr = "OK" Then

            StrOut = ""

            Wc = H2 - H1 '圧縮仕事（質量基準）=圧縮機出口－圧縮機入口
            ' Wr is the enthalpy drop across the expansion step, from point 5 to point 6. It is
            ' printed below only when positive, so an expansion with equal inlet and outlet
            ' enthalpy shows no recovered-work line.
            Wr = H5 - H6
            ' Volume-based values multiply by D1, the compressor-inlet density. Enthalpies carry
            ' the factor cEunit and densities are divided by it, so the two cancel and the product
            ' is already in kJ/m³. For example, 200 kJ/kg and 30 kg/m³ with a molar mass of 52.02
            ' become 10404 and about 0.577, whose product is 6000, the same as 200 × 30. That is
            ' why these values are printed without dividing by cEunit.
            Wcv = Wc * D1
            Wrv = Wr * D1
            Hd = H2 - H5
            Whcv = Hd * D1
            Qe = H1 - H6
            Qev = Qe * D1

            ' Both coefficients divide by the net work Wc - Wr. With Wc 50, Wr 0, Hd 250 and Qe
            ' 200, COP(heating) is 5.000 and COP(cooling) is 4.000. Because cEunit scales every
            ' enthalpy alike, neither coefficient depends on the basis.
            COPh = Hd / (Wc - Wr)
            COPr = Qe / (Wc - Wr)

            ' The block header carries RegistryNumber, so results for different refrigerants can
            ' sit in the same box and still be told apart.
            rtxtAns1.SelectedText = " ******************* 冷凍サイクル基本性能 [" & RegistryNumber & "] *********************************" & vbCrLf
            rtxtAns1.SelectedText = "  COP(冷却)=" & COPr.ToString("##0.000") & "  COP(加熱)=" & COPh.ToString("##0.000") & vbCrLf

            If sEunit = "kg" Then
                Degt = 0
                ' Each value string is padded with thirteen spaces and cut to a fixed width, so
                ' the volume-based figure that follows starts in the same column on every line.
                ' Mass-based figures are divided by cEunit to return from working units to kJ/kg.
                StrOut = ("  圧縮仕事(質量基準)= " & (Wc / cEunit).ToString("####0.0 kJ/kg") & "             ").Substring(0, 28)
                rtxtAns1.SelectedText = StrOut & "  圧縮仕事(容積基準)= " & Wcv.ToString("####0.0 kJ/㎥") & vbCrLf
                If Wr > 0 Then
                    StrOut = ("  回収動力(質量基準)= " & (Wr / cEunit).ToString("####0.0 kJ/kg") & "             ").Substring(0, 28)
                    rtxtAns1.SelectedText = StrOut & "  回収動力(容積基準)= " & Wrv.ToString("####0.0 kJ/㎥") & vbCrLf
                End If

                StrOut = ("  加熱能力(質量基準)= " & (Hd / cEunit).ToString("####0.0 kJ/kg") & "             ").Substring(0, 28)
                rtxtAns1.SelectedText = StrOut & "  加熱能力(容積基準)= " & Whcv.ToString("####0.0 kJ/㎥") & vbCrLf

                StrOut = ("  冷却能力(質量基準)= " & (Qe / cEunit).ToString("####0.0 kJ/kg") & "             ").Substring(0, 28)
                rtxtAns1.SelectedText = StrOut & "  冷却能力(容積基準)= " & Qev.ToString("####0.0 kJ/㎥") & vbCrLf
                rtxtAns1.SelectedText = " --------------------------------------------------------------------------------" & vbCrLf
                ' Column header for the state table, built from the current unit names.
                rtxtAns1.SelectedText = "                P(" & sPunit & ")    T(" & sTunit & ")     H(kJ/" & sEunit & ")   S(kJ/" & sEunit & "K) ρ(" & sEunit & "/㎥)   　  Xq" & vbCrLf

            Else
                Degt = 1
                ' Same layout as the mass branch, but the column is one character narrower through
                ' Degt and the unit text reads per kmol. The division by cEunit is kept, so both
                ' branches share one formula.
                StrOut = ("  圧縮仕事(質量基準)= " & (Wc / cEunit).ToString("####0.0 kJ/k㏖") & "             ").Substring(0, 28 - Degt)
                rtxtAns1.SelectedText = StrOut & "  圧縮仕事(容積基準)= " & Wcv.ToString("####0.0 kJ/㎥") & vbCrLf
                If Wr > 0 Then
                    StrOut = ("  回収動力(モル基準)= " & (Wr / cEunit).ToString("####0.0 kJ/k㏖") & "             ").Substring(0, 28 - Degt)
                    rtxtAns1.SelectedText = StrOut & "  回収動力(容積基準)= " & Wrv.ToString("####0.0 kJ/㎥") & vbCrLf
                End If

                StrOut = ("  加熱能力(モル基準)= " & (Hd / cEunit).ToString("####0.0 kJ/k㏖") & "             ").Substring(0, 28 - Degt)
                rtxtAns1.SelectedText = StrOut & "  加熱能力(容積基準)= " & Whcv.ToString("####0.0 kJ/㎥") & vbCrLf

                StrOut = ("  冷却能力(モル基準)= " & (Qe / cEunit).ToString("####0.0 kJ/k㏖") & "             ").Substring(0, 28 - Degt)
                rtxtAns1.SelectedText = StrOut & "  冷却能力(容積基準)= " & Qev.ToString("####0.0 kJ/㎥") & vbCrLf
                rtxtAns1.SelectedText = " --------------------------------------------------------------------------------" & vbCrLf

                rtxtAns1.SelectedText = "                P(" & sPunit & ")    T(" & sTunit & ")     H(kJ/" & sEunit & ")  S(kJ/" & sEunit & "K) ρ(" & sEunit & "/㎥)   Xq" & vbCrLf

            End If

            ' Each state is printed through sPTHSD with the pressure of its side of the cycle: Pl
            ' for points 1, 6 and 7, and Ph for points 2 to 5. StrOut is the output of every call,
            ' so each result is written out before the next call fills it again.
            Call sPTHSD(Pl, T1, H1, S1, D1, StrOut)
            rtxtAns1.SelectedText = " 　 圧縮機入口：" & StrOut & vbCrLf
            Call sPTHSD(Ph, T2, H2, S2, D2, StrOut)
            rtxtAns1.SelectedText = "  　圧縮機出口：" & StrOut & vbCrLf
            Call sPTHSD(Ph, T3, H3, S3, D3, StrOut)
            rtxtAns1.SelectedText = "  　高圧側露点：" & StrOut & vbCrLf
            Call sPTHSD(Ph, T4, H4, S4, D4, StrOut)
            rtxtAns1.SelectedText = "  　高圧側沸点：" & StrOut & vbCrLf
            Call sPTHSD(Ph, T5, H5, S5, D5, StrOut)
            rtxtAns1.SelectedText = "  　膨張弁入口：" & StrOut & vbCrLf
            Call sPTHSD(Pl, T6, H6, S6, D6, StrOut)
            ' Only the expansion-outlet row has the quality Xq appended.
            rtxtAns1.SelectedText = "  　膨張弁出口：" & StrOut & Xq.ToString("  0.000") & vbCrLf
            Call sPTHSD(Pl, T7, H7, S7, D7, StrOut)
            rtxtAns1.SelectedText = "  　低圧側露点：" & StrOut & vbCrLf

            rtxtAns1.SelectedText = " --------------------------------------------------------------------------------" & vbCrLf

            ' Tmh and Tml come back from CycPF, and their label describes them as Δh/Δs for each
            ' side. They are shown in display units by subtracting cTunit.
            rtxtAns1.SelectedText = "  代表温度(Δh／Δs)　高圧側= " & (Tmh - cTunit).ToString("####0.0 ") & sTunit & "  低圧側= " & (Tml - cTunit).ToString("####0.0 ") & sTunit & vbCrLf


        Else
            ' Any CycStr other than "OK" is echoed as the error line, and none of the performance
            ' figures are printed for that run.
            rtxtAns1.SelectedText = " 入力エラー：" & CycStr & vbCrLf
        End If

        ' Brings the caret, and with it the freshly inserted text, into view.
        rtxtAns1.ScrollToCaret()

    End Sub

    ''' <summary>
    ''' Estimates a state of the current refrigerant from two inputs. The first selector gives P or
    ''' T; the second gives T, D, H or S. Their letters are joined into Pr, which picks the case.
    ''' Each two-quantity case first sets Ins: 0 two-phase, 1 liquid, 2 vapour, 3 supercritical,
    ''' matching PhsName. It then either solves the two-phase split or evaluates a single-phase
    ''' state, and prints lines through the unit-formatting routines.
    ''' </summary>
    Private Sub btnCal_Click(sender As Object, e As EventArgs) Handles btnCal.Click
        '物性推算枠の設定----------------------------------------
        Dim Din1 As Double, Din2 As Double, Pr As String
        Dim Pn As Double, Tn As Double, Dr As Double, Hn As Double, Sn As Double
        Dim TL As Double, TV As Double, PL As Double, PV As Double, DL As Double, DV As Double
        Dim HL As Double, HV As Double, SL As Double, SV As Double, CpL As Double, CpV As Double, CvL As Double, CvV As Double
        Dim WL As Double, WV As Double, MuL As Double, MuV As Double, LmdL As Double, LmdV As Double, PrL As Double, PrV As Double, KapV As Double
        Dim Cpn As Double, Cvn As Double, Kapn As Double, Wn As Double, Mun As Double, Lmdn As Double, Prn As Double
        Dim Xq As Double, HLe As Double, HVe As Double, SLe As Double, SVe As Double, DLe As Double, DVe As Double, CpLe As Double, CpVe As Double
        Dim Ins As Integer
        Dim PhsName(3) As String
        Dim StrOut As String
        rtxtAns1.ScrollToCaret()

        '初期設定
        Dim Dcp As Double = -999 '未入力表示
        Pr = ""
        PhsName(0) = "二　相" : PhsName(1) = "液　相" : PhsName(2) = "気　相" : PhsName(3) = "超臨界"
        ' Pn, Tn and Dr start at -999, so the range checks below run only for quantities that were
        ' actually given. Hn and Sn are checked where they are read instead.
        Pn = -999 : Tn = -999 : Dr = -999

        ' If the first field is not a number, Din1 becomes -999 and Pr stays empty, so the second
        ' input alone decides the case. For example, a blank first field with 25 entered as a
        ' temperature in the second gives Pr = "T", which runs the saturation-by-temperature case
        ' with that value.
        Try
            Din1 = CDbl(txtDin1.Text)
            Select Case cmbDin1.SelectedIndex
                Case 0 ' 圧力(kPa)
                    Pr = "P" : Pn = cPunit * Din1
                Case 1 ' 温度(℃)
                    Pr = "T" : Tn = cTunit + Din1
            End Select
        Catch ex As Exception
            Din1 = -999
        End Try
        ' Typing -888 or -777 as the first input runs test_mode instead of a property calculation.
        ' The check comes after the conversion, so Pn or Tn may already hold the converted number,
        ' but the handler leaves before using it.
        If Din1 = -888 Or Din1 = -777 Then
            Call test_mode(Din1)
            Exit Sub
        End If

        Try
            Din2 = CDbl(txtDin2.Text)
            Select Case cmbDin2.SelectedIndex
                Case 0 ' 温度
                    ' Choosing temperature for both inputs gives "TT", which matches no case
                    ' below, so nothing is printed; the second temperature simply overwrites Tn.
                    Pr = Pr & "T" : Tn = cTunit + Din2
                Case 1 ' ρ(kg/m^3)
                    Pr = Pr & "D" : Dr = Din2 / cEunit
                Case 2 ' エンタルピー(kJ/kg)
                    ' Enthalpy is scaled into working units and compared with Hmin and Hmax from
                    ' SelectRef right away, because the later range checks do not cover H. The
                    ' message divides the bounds back by cEunit so they read in the user's units.
                    Pr = Pr & "H" : Hn = cEunit * Din2
                    '許容範囲のチェック
                    If (Hn > Hmax) Or (Hn < Hmin) Then

                        MsgBox("比エンタルピの計算可能範囲は " & (Hmin / cEunit).ToString("#0") & " < H <" & (Hmax / cEunit).ToString("#0") & " (kJ/" & sEunit & ")です。", MsgBoxStyle.ApplicationModal, "入力エラー")
                        Exit Sub
                    End If
                Case 3 ' エントロピー(kJ/kg・K)
                    ' Entropy is handled like enthalpy: it is scaled by cEunit, then checked
                    ' against Smin and Smax before anything else runs.
                    Pr = Pr & "S" : Sn = cEunit * Din2
                    '許容範囲のチェック
                    If (Sn > Smax) Or (Sn < Smin) Then
                        MsgBox("比エントロピの計算可能範囲は " & (Smin / cEunit).ToString("#0.00") & " < S <" & (Smax / cEunit).ToString("#0.00") & " (kJ/" & sEunit & "K)です。", MsgBoxStyle.ApplicationModal, "入力エラー")
                        Exit Sub
                    End If
            End Select
        Catch ex As Exception
            ' A non-numeric second field sets Din2 to -999 and adds no letter. Pr is then left as
            ' "P" or "T", which run the saturation cases, or empty, which reaches Case Else.
            Din2 = -999
        End Try

        ' Pr holds at most one letter from each selector, so this leaves the code exactly as
        ' built.
        Pr = Strings.Left(Pr, 2)

        '妥当性の確認
        If Pn <> -999 Then '圧力の許容範囲
            If ((Pn > Prnmax) Or (Pn < 0)) Then
                MsgBox("圧力の計算可能範囲は P <" & (Prnmax / cPunit) & "(" & sPunit & ")です。", MsgBoxStyle.ApplicationModal, "入力エラー")
                Exit Sub
            End If
        End If
        ' Temperature must lie between Trnmin and Trnmax; the message subtracts cTunit from both
        ' to show them in display units.
        If Tn <> -999 Then '温度
            If ((Tn > Trnmax) Or (Tn < Trnmin)) Then
                MsgBox("温度の計算可能範囲は" & (Trnmin - cTunit) & " < T <" & (Trnmax - cTunit) & "(" & sTunit & ")です。", MsgBoxStyle.ApplicationModal, "入力エラー")
                Exit Sub
            End If
        End If
        ' Density must lie between 0 and Drnmax. The limit is shown multiplied by cEunit, which
        ' undoes the division applied to the input.
        If Dr <> -999 Then '密度
            If ((Dr > Drnmax) Or (Dr < 0)) Then
                MsgBox("密度の計算可能範囲は ρ <" & (Drnmax * cEunit) & "(" & sEunit & "/㎥)です。", MsgBoxStyle.ApplicationModal, "入力エラー")
                Exit Sub
            End If
        End If

        '入力条件による計算値位置の決定
        StrOut = ""

        ' Each case writes its header line with AppendText, which adds to the end of the box. Its
        ' result lines then go through SelectedText.
        Select Case Pr
            Case "P" '圧力入力（飽和状態）
                ' The header shows the pressure back in display units, Pn divided by cPunit.
                StrOut = "【" & RegistryNumber & "】 圧力基準飽和　　P=" & Pn / cPunit & " " & sPunit & vbCrLf

                rtxtAns1.AppendText(Environment.NewLine & StrOut) '読み込んで判定

                ' Above SecondaryCriticalPressure no saturation state is computed; the case prints
                ' a note and stops.
                If (Pn > SecondaryCriticalPressure) Then '臨界点
                    rtxtAns1.SelectedText = "   臨界圧力(" & CriticalPressure.ToString("#####0.0 kPa") & ")以下を入力してください" & vbCrLf
                    rtxtAns1.SelectedText = vbCrLf
                    Exit Sub
                End If

                ' FTsat_P returns the dew values TV with DV and the bubble values TL with DL.
                ' Every dew-point property below is evaluated at (TV, DV), and every bubble-point
                ' property at (TL, DL).
                Call subProp.FTsat_P(Pn, TL, TV, DL, DV)
                Call subProp.FH_TD(TV, DV, HV) : Call subProp.FS_TD(TV, DV, SV) : Call subProp.FCp_TD(TV, DV, CpV) : Call subProp.FCv_TD(TV, DV, CvV)
                Call subProp.FKappa_TD(TV, DV, KapV) : Call subProp.FW_TD(TV, DV, WV) : Call subProp.FVis_TD(TV, DV, MuV) : Call subProp.FThC_TD(TV, DV, LmdV)
                ' The Prandtl number is viscosity times heat capacity over thermal conductivity,
                ' divided by MolarMass. The same formula recurs in each saturation and
                ' single-phase branch.
                PrV = MuV * CpV / LmdV / MolarMass
                ' Pressure is the input and already stands in the header, so Dcp fills the
                ' pressure slot while temperature, density, enthalpy and entropy are printed.
                Call sPTDHSunit(Dcp, TV, DV, HV, SV, StrOut) '値の単位系
                rtxtAns1.SelectedText = "   露　点：" & StrOut & vbCrLf
                Call sCpCvwunit(CpV, CvV, KapV, WV, StrOut) '値の単位系
                rtxtAns1.SelectedText = "     　  ：" & StrOut & vbCrLf
                Call sTrnunit(MuV, LmdV, PrV, StrOut) '値の単位系
                rtxtAns1.SelectedText = "     　  ：" & StrOut & vbCrLf

                ' FKappa_TD is not called for the liquid, and Dcp takes its slot in sCpCvwunit
                ' below, so no kappa value is printed at the bubble point.
                Call subProp.FH_TD(TL, DL, HL) : Call subProp.FS_TD(TL, DL, SL) : Call subProp.FCp_TD(TL, DL, CpL) : Call subProp.FCv_TD(TL, DL, CvL)
                Call subProp.FW_TD(TL, DL, WL) : Call subProp.FVis_TD(TL, DL, MuL) : Call subProp.FThC_TD(TL, DL, LmdL)
                PrL = MuL * CpL / LmdL / MolarMass

                Call sPTDHSunit(Dcp, TL, DL, HL, SL, StrOut) '値の単位系
                rtxtAns1.SelectedText = "   沸　点：" & StrOut & vbCrLf
                Call sCpCvwunit(CpL, CvL, Dcp, WL, StrOut) '値の単位系
                rtxtAns1.SelectedText = "     　  ：" & StrOut & vbCrLf
                Call sTrnunit(MuL, LmdL, PrL, StrOut) '値の単位系
                rtxtAns1.SelectedText = "     　  ：" & StrOut & vbCrLf

            Case "T" '温度入力（飽和状態）
                StrOut = "【" & RegistryNumber & "】 温度基準飽和　　T=" & Tn - cTunit & " " & sTunit & vbCrLf
                rtxtAns1.AppendText(Environment.NewLine & StrOut) '読み込んで判定

                ' Temperatures above CriticalTemperature have no saturation state here. The note
                ' shows the limit in display units and the case stops.
                If (Tn > CriticalTemperature) Then '臨界点
                    rtxtAns1.SelectedText = "   臨界温度(" & (CriticalTemperature - cTunit).ToString("#####0.00") & sTunit & ")以下を入力してください" & vbCrLf
                    rtxtAns1.SelectedText = vbCrLf
                    Exit Sub
                End If

                ' FPsat_T returns the dew pressure PV with density DV and the bubble pressure PL
                ' with DL. Both sets of properties use the input temperature Tn, and Dcp fills the
                ' temperature slot because Tn is in the header.
                Call subProp.FPsat_T(Tn, PL, PV, DL, DV)
                Call subProp.FH_TD(Tn, DV, HV) : Call subProp.FS_TD(Tn, DV, SV) : Call subProp.FCp_TD(Tn, DV, CpV) : Call subProp.FCv_TD(Tn, DV, CvV)
                Call subProp.FW_TD(Tn, DV, WV) : Call subProp.FKappa_TD(Tn, DV, KapV) : Call subProp.FVis_TD(Tn, DV, MuV) : Call subProp.FThC_TD(Tn, DV, LmdV)
                PrV = MuV * CpV / LmdV / MolarMass
                Call sPTDHSunit(PV, Dcp, DV, HV, SV, StrOut) '値の単位系
                rtxtAns1.SelectedText = "   露　点：" & StrOut & vbCrLf
                Call sCpCvwunit(CpV, CvV, KapV, WV, StrOut) '値の単位系
                rtxtAns1.SelectedText = "    　   ：" & StrOut & vbCrLf
                Call sTrnunit(MuV, LmdV, PrV, StrOut) '値の単位系
                rtxtAns1.SelectedText = "    　   ：" & StrOut & vbCrLf

                Call subProp.FH_TD(Tn, DL, HL) : Call subProp.FS_TD(Tn, DL, SL) : Call subProp.FCp_TD(Tn, DL, CpL) : Call subProp.FCv_TD(Tn, DL, CvL)
                Call subProp.FW_TD(Tn, DL, WL) : Call subProp.FVis_TD(Tn, DL, MuL) : Call subProp.FThC_TD(Tn, DL, LmdL)
                PrL = MuL * CpL / LmdL / MolarMass
                Call sPTDHSunit(PL, Dcp, DL, HL, SL, StrOut) '値の単位系
                rtxtAns1.SelectedText = "   沸　点：" & StrOut & vbCrLf
                Call sCpCvwunit(CpL, CvL, Dcp, WL, StrOut) '値の単位系
                rtxtAns1.SelectedText = "     　  ：" & StrOut & vbCrLf
                Call sTrnunit(MuL, LmdL, PrL, StrOut) '値の単位系
                rtxtAns1.SelectedText = "     　  ：" & StrOut & vbCrLf

            ' The header shows the temperature back in display units and the density exactly as
            ' typed.
            Case "TD" '温度、密度入力
                StrOut = "【" & RegistryNumber & "】 T=" & Tn - cTunit & " " & sTunit & "  ρ=" & Din2 & " " & sEunit & "/㎥" & vbCrLf
                rtxtAns1.AppendText(Environment.NewLine & StrOut) '読み込んで判定

                ' At or below Tceos the saturated densities split the range. Above DL is liquid,
                ' below DV is vapour, and anything from DV to DL inclusive is two-phase. Above
                ' Tceos the state is called supercritical without a saturation call. For example,
                ' with DL 20 and DV 0.5 in working units, Dr 5 falls between them and gives Ins =
                ' 0.
                If (Tn <= Tceos) Then
                    Call subProp.FPsat_T(Tn, PL, PV, DL, DV)
                    If (Dr > DL) Then
                        Ins = 1 '液相
                    ElseIf (Dr < DV) Then
                        Ins = 2 '気相
                    Else
                        Ins = 0 '二相
                    End If
                Else
                    Ins = 3 '超臨界
                End If

                Select Case Ins
                    Case 0 'xq計算
                        ' FVLeq_TD fills the quality, pressure, mixture enthalpy and entropy, plus
                        ' each coexisting phase's values (names ending in e). PhsName(0) is
                        ' rebuilt with the quality; the array is local, so the change lasts only
                        ' for this click.
                        Call subProp.FVLeq_TD(Tn, Dr, Xq, Pn, Hn, Sn, HLe, HVe, SLe, SVe, DLe, DVe, CpLe, CpVe)
                        PhsName(0) = "  " & PhsName(0) & "  Xq=" & Xq.ToString("0.000")
                        rtxtAns1.SelectedText = PhsName(0) & vbCrLf
                        Call sQPTDHSunit(Xq, Pn, Dcp, Dcp, Hn, Sn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "    " & StrOut & vbCrLf
                        Call sDHSCpunit(DVe, HVe, SVe, CpVe, StrOut)
                        rtxtAns1.SelectedText = "    気相：" & StrOut & vbCrLf
                        Call sDHSCpunit(DLe, HLe, SLe, CpLe, StrOut)
                        rtxtAns1.SelectedText = "    液相：" & StrOut & vbCrLf
                    Case 1, 2, 3
                        ' In a single phase, pressure comes from FP_TD, and every other property
                        ' is evaluated at the input pair (Tn, Dr).
                        Call subProp.FP_TD(Tn, Dr, Pn)
                        Call subProp.FH_TD(Tn, Dr, Hn) : Call subProp.FS_TD(Tn, Dr, Sn) : Call subProp.FCp_TD(Tn, Dr, Cpn) : Call subProp.FCv_TD(Tn, Dr, Cvn)
                        Call subProp.FKappa_TD(Tn, Dr, Kapn)
                        ' Kappa is computed for every single phase, then replaced by -999 for
                        ' liquid, the same value Dcp carries elsewhere.
                        If Ins = 1 Then '液相の時k=-999
                            Kapn = -999
                        End If
                        Call subProp.FW_TD(Tn, Dr, Wn) : Call subProp.FVis_TD(Tn, Dr, Mun) : Call subProp.FThC_TD(Tn, Dr, Lmdn)
                        Prn = Mun * Cpn / Lmdn / MolarMass
                        Call sPTDHSunit(Pn, Dcp, Dcp, Hn, Sn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & "：" & StrOut & vbCrLf
                        Call sCpCvwunit(Cpn, Cvn, Kapn, Wn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "     　  ：" & StrOut & vbCrLf
                        Call sTrnunit(Mun, Lmdn, Prn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "         ：" & StrOut & vbCrLf
                End Select


            Case "PT" '圧力、温度入力
                ' The header repeats the raw inputs Din1 and Din2 rather than the converted
                ' values, so it reads in the user's units.
                StrOut = "【" & RegistryNumber & "】 P=" & Din1 & " " & sPunit & "   T=" & Din2 & " " & sTunit & vbCrLf
                rtxtAns1.AppendText(Environment.NewLine & StrOut) '読み込んで判定

                If (Tn <= Tceos) Then
                    Call subProp.FPsat_T(Tn, PL, PV, DL, DV)
                    ' A pressure at or below the dew pressure PV is vapour; one at or above the
                    ' bubble pressure PL is liquid. Two-phase remains only when PV < Pn < PL. So
                    ' when the two saturation pressures are equal, every input falls into one of
                    ' the first two tests.
                    If (Pn <= PV) Then
                        Ins = 2 '気相
                    ElseIf (Pn >= PL) Then
                        Ins = 1 '液相
                    Else
                        Ins = 0 '二相
                    End If
                Else
                    Ins = 3 '超臨界
                End If

                Select Case Ins
                    Case 0 'Xq計算
                        ' FVLeq_PT fills the quality, density, enthalpy, entropy and per-phase
                        ' values. Temperature, being an input, gets Dcp when printed.
                        Call subProp.FVLeq_PT(Pn, Tn, Xq, Dr, Hn, Sn, HLe, HVe, SLe, SVe, DLe, DVe, CpLe, CpVe)
                        PhsName(0) = "  " & PhsName(0) & "  Xq=" & Xq.ToString("0.000")
                        rtxtAns1.SelectedText = PhsName(0) & vbCrLf
                        Call sPTDHSunit(Pn, Dcp, Dr, Hn, Sn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "    " & StrOut & vbCrLf
                        Call sDHSCpunit(DVe, HVe, SVe, CpVe, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   　　気相：" & StrOut & vbCrLf
                        Call sDHSCpunit(DLe, HLe, SLe, CpLe, StrOut) '値の単位系
                        rtxtAns1.SelectedText = " 　　  液相：" & StrOut & vbCrLf
                    Case 1, 2, 3
                        ' FD_PT turns the pressure and temperature into a density; all properties
                        ' are then evaluated at (Tn, Dr), as in the temperature-density case.
                        Call subProp.FD_PT(Pn, Tn, Dr)
                        Call subProp.FH_TD(Tn, Dr, Hn) : Call subProp.FS_TD(Tn, Dr, Sn) : Call subProp.FCp_TD(Tn, Dr, Cpn) : Call subProp.FCv_TD(Tn, Dr, Cvn)
                        Call subProp.FKappa_TD(Tn, Dr, Kapn) : Call subProp.FW_TD(Tn, Dr, Wn)
                        If Ins = 1 Then '液相の時k=-999
                            Kapn = -999
                        Else
                            Call subProp.FKappa_TD(Tn, Dr, Kapn)
                        End If
                        Call subProp.FVis_TD(Tn, Dr, Mun) : Call subProp.FThC_TD(Tn, Dr, Lmdn)
                        Prn = Mun * Cpn / Lmdn / MolarMass
                        Call sPTDHSunit(Dcp, Dcp, Dr, Hn, Sn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & "：" & StrOut & vbCrLf
                        Call sCpCvwunit(Cpn, Cvn, Kapn, Wn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "         ：" & StrOut & vbCrLf
                        Call sTrnunit(Mun, Lmdn, Prn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "         ：" & StrOut & vbCrLf
                End Select

            Case "PD" '圧力、密度入力
                StrOut = "【" & RegistryNumber & "】 P=" & Din1 & " " & sPunit & "  ρ=" & Din2 & " " & sEunit & "/㎥" & vbCrLf
                rtxtAns1.AppendText(Environment.NewLine & StrOut) '読み込んで判定

                ' Below Pceos the saturated densities at the given pressure decide the phase.
                ' Unlike the temperature-density case, a density equal to DL or DV counts as
                ' single-phase here, not two-phase.
                If (Pn < Pceos) Then
                    Call subProp.FTsat_P(Pn, TL, TV, DL, DV)

                    If (Dr >= DL) Then
                        Ins = 1 '液相
                    ElseIf (Dr <= DV) Then
                        Ins = 2 '気相
                    Else
                        Ins = 0 '二相
                    End If
                Else
                    Ins = 3 '超臨界
                End If

                Select Case Ins
                    Case 0 'Xq計算
                        ' FVLeq_PD fills the temperature, quality, enthalpy, entropy and per-phase
                        ' values. The mixture line gets Dcp in the pressure and density slots, the
                        ' two inputs.
                        Call subProp.FVLeq_PD(Pn, Dr, Xq, Tn, Hn, Sn, HLe, HVe, SLe, SVe, DLe, DVe, CpLe, CpVe)
                        Call sQPTDHSunit(Xq, Dcp, Tn, Dcp, Hn, Sn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & "：" & StrOut & vbCrLf
                        Call sDHSCpunit(DVe, HVe, SVe, CpVe, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   　　気相：" & StrOut & vbCrLf
                        Call sDHSCpunit(DLe, HLe, SLe, CpLe, StrOut) '値の単位系
                        rtxtAns1.SelectedText = " 　　  液相：" & StrOut & vbCrLf

                    Case 1, 2, 3
                        ' FT_PD gives the temperature and also writes Xq, which this single-phase
                        ' branch does not print.
                        Call subProp.FT_PD(Pn, Dr, Tn, Xq)
                        Call subProp.FH_TD(Tn, Dr, Hn) : Call subProp.FS_TD(Tn, Dr, Sn) : Call subProp.FCp_TD(Tn, Dr, Cpn) : Call subProp.FCv_TD(Tn, Dr, Cvn)
                        Call subProp.FW_TD(Tn, Dr, Wn)
                        If Ins = 1 Then '液相の時k=-999
                            Kapn = -999
                        Else
                            Call subProp.FKappa_TD(Tn, Dr, Kapn)
                        End If

                        Call subProp.FVis_TD(Tn, Dr, Mun) : Call subProp.FThC_TD(Tn, Dr, Lmdn)
                        Prn = Mun * Cpn / Lmdn / MolarMass
                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & vbCrLf
                        Call sPTDHSunit(Dcp, Tn, Dcp, Hn, Sn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & "：" & StrOut & vbCrLf
                        Call sCpCvwunit(Cpn, Cvn, Kapn, Wn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "         ：" & StrOut & vbCrLf
                        Call sTrnunit(Mun, Lmdn, Prn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "         ：" & StrOut & vbCrLf
                End Select

            Case "PH" '圧力、エンタルピー入力
                StrOut = "【" & RegistryNumber & "】 P=" & Din1 & " " & sPunit & "   H=" & Din2 & " kJ/" & sEunit & vbCrLf
                rtxtAns1.AppendText(Environment.NewLine & StrOut) '読み込んで判定

                ' Below CriticalPressure, the saturated liquid and vapour enthalpies at that
                ' pressure bound the two-phase range: Hn under HL is liquid, and Hn at or above HV
                ' is vapour. With HL 250, HV 420 and Hn 300, all in the same units, Ins = 0.
                If (Pn < CriticalPressure) Then
                    Call subProp.FTsat_P(Pn, TL, TV, DL, DV)
                    Call subProp.FH_TD(TL, DL, HL) : Call subProp.FH_TD(TV, DV, HV)
                    If Hn < HL Then
                        Ins = 1 '液相
                    ElseIf Hn >= HV Then
                        Ins = 2 '気相
                    Else
                        Ins = 0 '二相
                    End If
                Else
                    Ins = 3 '超臨界
                End If

                Select Case Ins
                    Case 0 'Xq計算
                        ' FVLeq_PH fills the temperature, density, entropy and quality; pressure
                        ' and enthalpy are the inputs and get Dcp.
                        Call subProp.FVLeq_PH(Pn, Hn, Xq, Tn, Dr, Sn, HLe, HVe, SLe, SVe, DLe, DVe, CpLe, CpVe)
                        Call sQPTDHSunit(Xq, Dcp, Tn, Dr, Dcp, Sn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & "：" & StrOut & vbCrLf
                        Call sDHSCpunit(DVe, HVe, SVe, CpVe, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   　　気相：" & StrOut & vbCrLf
                        Call sDHSCpunit(DLe, HLe, SLe, CpLe, StrOut) '値の単位系
                        rtxtAns1.SelectedText = " 　　  液相：" & StrOut & vbCrLf
                    Case 1, 2, 3
                        ' FTD_PH solves for temperature and density together. Enthalpy is not
                        ' recomputed, since it is the input.
                        Call subProp.FTD_PH(Pn, Hn, Tn, Dr)
                        Call subProp.FS_TD(Tn, Dr, Sn) : Call subProp.FCp_TD(Tn, Dr, Cpn) : Call subProp.FCv_TD(Tn, Dr, Cvn)
                        If Ins = 1 Then '液相の時　k=-999
                            Kapn = -999
                        Else
                            Call subProp.FKappa_TD(Tn, Dr, Kapn)
                        End If
                        Call subProp.FW_TD(Tn, Dr, Wn)
                        Call subProp.FVis_TD(Tn, Dr, Mun) : Call subProp.FThC_TD(Tn, Dr, Lmdn)
                        Prn = Mun * Cpn / Lmdn / MolarMass
                        Call sPTDHSunit(Dcp, Tn, Dr, Dcp, Sn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & "：" & StrOut & vbCrLf
                        Call sCpCvwunit(Cpn, Cvn, Kapn, Wn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "         ：" & StrOut & vbCrLf
                        Call sTrnunit(Mun, Lmdn, Prn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "         ：" & StrOut & vbCrLf
                End Select

            Case "PS" '圧力、エントロピー入力
                StrOut = "【" & RegistryNumber & "】 P=" & Din1 & " " & sPunit & "   S=" & Din2 & " kJ/" & sEunit & "K" & vbCrLf
                rtxtAns1.AppendText(Environment.NewLine & StrOut) '読み込んで判定

                ' Mirrors the enthalpy case. SL and SV at the saturated states bound the two-phase
                ' range: Sn below SL is liquid, and Sn at or above SV is vapour.
                If (Pn < CriticalPressure) Then
                    Call subProp.FTsat_P(Pn, TL, TV, DL, DV)
                    Call subProp.FS_TD(TL, DL, SL) : Call subProp.FS_TD(TV, DV, SV)
                    If Sn < SL Then
                        Ins = 1 '液相
                    ElseIf Sn >= SV Then
                        Ins = 2 '気相
                    Else
                        Ins = 0 '二相
                    End If
                Else
                    Ins = 3 '超臨界
                End If

                Select Case Ins
                    Case 0 'Xq計算
                        Call subProp.FVLeq_PS(Pn, Sn, Xq, Tn, Dr, Hn, HLe, HVe, SLe, SVe, DLe, DVe, CpLe, CpVe)
                        Call sQPTDHSunit(Xq, Dcp, Tn, Dr, Hn, Dcp, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & "：" & StrOut & vbCrLf
                        Call sDHSCpunit(DVe, HVe, SVe, CpVe, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   　　気相：" & StrOut & vbCrLf
                        Call sDHSCpunit(DLe, HLe, SLe, CpLe, StrOut) '値の単位系
                        rtxtAns1.SelectedText = " 　　  液相：" & StrOut & vbCrLf
                    Case 1, 2, 3
                        ' FTD_PS solves for temperature and density. Enthalpy is then evaluated at
                        ' that state, and Dcp fills the entropy slot when printing.
                        Call subProp.FTD_PS(Pn, Sn, Tn, Dr)
                        Call subProp.FH_TD(Tn, Dr, Hn) 'エンタルピー
                        Call subProp.FCp_TD(Tn, Dr, Cpn) : Call subProp.FCv_TD(Tn, Dr, Cvn)
                        Call subProp.FW_TD(Tn, Dr, Wn)
                        If Ins = 1 Then '液相の時　k=-999
                            Kapn = -999
                        Else
                            Call subProp.FKappa_TD(Tn, Dr, Kapn)
                        End If
                        Call subProp.FVis_TD(Tn, Dr, Mun) : Call subProp.FThC_TD(Tn, Dr, Lmdn)
                        Prn = Mun * Cpn / Lmdn / MolarMass
                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & vbCrLf
                        Call sPTDHSunit(Dcp, Tn, Dr, Hn, Dcp, StrOut) '値の単位系

                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & "：" & StrOut & vbCrLf
                        Call sCpCvwunit(Cpn, Cvn, Kapn, Wn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "         ：" & StrOut & vbCrLf
                        Call sTrnunit(Mun, Lmdn, Prn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "         ：" & StrOut & vbCrLf
                End Select

            Case "TH" '温度、エンタルピー入力
                StrOut = "【" & RegistryNumber & "】 T=" & Din1 & " " & sTunit & "   H=" & Din2 & " kJ/" & sEunit & vbCrLf
                rtxtAns1.AppendText(Environment.NewLine & StrOut) '読み込んで判定

                ' Below CriticalTemperature, the saturated enthalpies at the input temperature,
                ' taken at the bubble and dew densities, bound the two-phase range in the same way
                ' as the pressure-enthalpy case.
                If (Tn < CriticalTemperature) Then
                    Call subProp.FPsat_T(Tn, PL, PV, DL, DV)
                    Call subProp.FH_TD(Tn, DL, HL) : Call subProp.FH_TD(Tn, DV, HV)
                    If Hn < HL Then
                        Ins = 1 '液相
                    ElseIf Hn >= HV Then
                        Ins = 2 '気相
                    Else
                        Ins = 0 '二相
                    End If
                Else
                    Ins = 3 '超臨界
                End If

                Select Case Ins
                    Case 0 'Xq計算
                        ' FVLeq_TH fills the pressure, density, entropy and quality. Dcp fills the
                        ' temperature and enthalpy slots, the inputs.
                        Call subProp.FVLeq_TH(Tn, Hn, Xq, Pn, Dr, Sn, HLe, HVe, SLe, SVe, DLe, DVe, CpLe, CpVe)
                        PhsName(0) = "  " & PhsName(0) & "  Xq=" & Xq.ToString("0.000")
                        rtxtAns1.SelectedText = PhsName(0) & vbCrLf
                        Call sPTDHSunit(Pn, Dcp, Dr, Dcp, Sn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "    " & StrOut & vbCrLf
                        Call sDHSCpunit(DVe, HVe, SVe, CpVe, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   　　気相：" & StrOut & vbCrLf
                        Call sDHSCpunit(DLe, HLe, SLe, CpLe, StrOut) '値の単位系
                        rtxtAns1.SelectedText = " 　　  液相：" & StrOut & vbCrLf
                    Case 1, 2, 3
                        ' FD_TH finds the density for the given temperature and enthalpy; pressure
                        ' then comes from FP_TD at that state.
                        Call subProp.FD_TH(Tn, Hn, Dr, Xq)
                        Call subProp.FP_TD(Tn, Dr, Pn) : Call subProp.FS_TD(Tn, Dr, Sn) : Call subProp.FCp_TD(Tn, Dr, Cpn) : Call subProp.FCv_TD(Tn, Dr, Cvn)
                        If Ins = 1 Then '液相の時　k=-999
                            Kapn = -999
                        Else
                            Call subProp.FKappa_TD(Tn, Dr, Kapn)
                        End If
                        Call subProp.FW_TD(Tn, Dr, Wn)
                        Call subProp.FVis_TD(Tn, Dr, Mun) : Call subProp.FThC_TD(Tn, Dr, Lmdn)
                        Prn = Mun * Cpn / Lmdn / MolarMass
                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & vbCrLf
                        Call sPTDHSunit(Pn, Dcp, Dr, Dcp, Sn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & "：" & StrOut & vbCrLf
                        Call sCpCvwunit(Cpn, Cvn, Kapn, Wn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "         ：" & StrOut & vbCrLf
                        Call sTrnunit(Mun, Lmdn, Prn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "         ：" & StrOut & vbCrLf
                End Select

            Case "TS" '温度、エントロピー入力

                StrOut = "【" & RegistryNumber & "】 T=" & Din1 & " " & sTunit & "   S=" & Din2 & "kJ/" & sEunit & "K" & vbCrLf
                rtxtAns1.AppendText(Environment.NewLine & StrOut) '読み込んで判定

                ' Phase is decided from SL and SV at the input temperature, as in the
                ' pressure-entropy case.
                If (Tn < CriticalTemperature) Then
                    Call subProp.FPsat_T(Tn, PL, PV, DL, DV)
                    Call subProp.FS_TD(Tn, DL, SL) : Call subProp.FS_TD(Tn, DV, SV)
                    If Sn < SL Then
                        Ins = 1 '液相
                    ElseIf Sn >= SV Then
                        Ins = 2 '気相
                    Else
                        Ins = 0 '二相
                    End If
                Else
                    Ins = 3 '超臨界
                End If

                Select Case Ins
                    Case 0 'Xq計算
                        Call subProp.FVLeq_TS(Tn, Sn, Xq, Pn, Dr, Hn, HLe, HVe, SLe, SVe, DLe, DVe, CpLe, CpVe)
                        PhsName(0) = "  " & PhsName(0) & "  Xq=" & Xq.ToString("0.000")
                        ' After FVLeq_TS, Pn is replaced by a straight-line blend of the bubble
                        ' and dew pressures by quality. With PL 1000, PV 900 and Xq 0.25 it
                        ' becomes 0.25 × (900 − 1000) + 1000 = 975. When PL equals PV, the result
                        ' is that same pressure for any quality.
                        Pn = Xq * (PV - PL) + PL
                        rtxtAns1.SelectedText = PhsName(0) & vbCrLf
                        Call sPTDHSunit(Pn, Dcp, Dr, Hn, Dcp, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "    " & StrOut & vbCrLf
                        Call sDHSCpunit(DVe, HVe, SVe, CpVe, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   　　気相：" & StrOut & vbCrLf
                        Call sDHSCpunit(DLe, HLe, SLe, CpLe, StrOut) '値の単位系
                        rtxtAns1.SelectedText = " 　　  液相：" & StrOut & vbCrLf
                    Case 1, 2, 3
                        ' FD_TS finds the density for the given temperature and entropy; pressure
                        ' and enthalpy are then evaluated at that state.
                        Call subProp.FD_TS(Tn, Sn, Dr, Xq)

                        Call subProp.FP_TD(Tn, Dr, Pn) : Call subProp.FH_TD(Tn, Dr, Hn) : Call subProp.FCp_TD(Tn, Dr, Cpn) : Call subProp.FCv_TD(Tn, Dr, Cvn)
                        If Ins = 1 Then '液相の時　k=-999
                            Kapn = -999
                        Else
                            Call subProp.FKappa_TD(Tn, Dr, Kapn)
                        End If
                        Call subProp.FW_TD(Tn, Dr, Wn)
                        Call subProp.FVis_TD(Tn, Dr, Mun) : Call subProp.FThC_TD(Tn, Dr, Lmdn)
                        Prn = Mun * Cpn / Lmdn / MolarMass
                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & vbCrLf
                        Call sPTDHSunit(Pn, Dcp, Dr, Hn, Dcp, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "   " & PhsName(Ins) & "：" & StrOut & vbCrLf
                        Call sCpCvwunit(Cpn, Cvn, Kapn, Wn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "         ：" & StrOut & vbCrLf
                        Call sTrnunit(Mun, Lmdn, Prn, StrOut) '値の単位系
                        rtxtAns1.SelectedText = "         ：" & StrOut & vbCrLf
                End Select

            ' Codes with no case, such as "TT", an empty Pr, or a lone "D", "H" or "S" left by a
            ' blank first field, print nothing, not even a header.
            Case Else


        End Select


        rtxtAns1.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' The handler has no body; frmEnv is shown from 単位ToolStripMenuItem_Click.
    ''' </summary>
    Private Sub 環境設定EToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 環境設定EToolStripMenuItem.Click

    End Sub

    Private Sub 冷媒ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 冷媒ToolStripMenuItem.Click

    End Sub

    '冷媒の選択----------------------------------------------------------
    Private Sub R32ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R32ToolStripMenuItem.Click
        ' Every refrigerant item follows the same two steps. It sets RegistryNumber, which the
        ' output headers read, then calls SelectRef to load that fluid's data and limits. Earlier
        ' output stays in rtxtAns1, each block labelled with the refrigerant it was computed for.
        RegistryNumber = "R32"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R12ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles R12ToolStripMenuItem.Click
        RegistryNumber = "R12"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R22ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles R22ToolStripMenuItem.Click
        RegistryNumber = "R22"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R123ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles R123ToolStripMenuItem.Click
        RegistryNumber = "R123"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R125ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R125ToolStripMenuItem.Click
        RegistryNumber = "R125"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R134aToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R134aToolStripMenuItem.Click
        RegistryNumber = "R134a"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R143aToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R143aToolStripMenuItem.Click
        RegistryNumber = "R143a"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R152aToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R152aToolStripMenuItem.Click
        RegistryNumber = "R152a"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R290ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R290ToolStripMenuItem.Click
        RegistryNumber = "R290"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R600aToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles R600aToolStripMenuItem.Click
        RegistryNumber = "R600a"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R717ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles R717ToolStripMenuItem.Click
        RegistryNumber = "R717"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R744ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R744ToolStripMenuItem.Click
        RegistryNumber = "R744"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R718ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles R718ToolStripMenuItem.Click
        RegistryNumber = "R718"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R1233ZDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles R1233ZDToolStripMenuItem.Click
        ' FData receives exactly the string "R1233zd", which is written in a different case from
        ' the menu item's name.
        RegistryNumber = "R1233zd"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R1234yfToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R1234yfToolStripMenuItem.Click
        RegistryNumber = "R1234yf"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R1234zeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles R1234zeToolStripMenuItem.Click
        RegistryNumber = "R1234ze"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R1336mzzToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles R1336mzzToolStripMenuItem.Click
        RegistryNumber = "R1336mzz"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R404AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles R404AToolStripMenuItem.Click
        RegistryNumber = "R404A"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R407CToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles R407CToolStripMenuItem.Click
        RegistryNumber = "R407C"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R410AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R410AToolStripMenuItem.Click
        RegistryNumber = "R410A"
        SelectRef(RegistryNumber)
    End Sub

    Private Sub R507AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles R507AToolStripMenuItem.Click
        RegistryNumber = "R507A"
        SelectRef(RegistryNumber)
    End Sub


    ''' <summary>
    ''' Has no Handles clause, so this declaration alone connects it to no event; the same holds for
    ''' the next one.
    ''' </summary>
    Private Sub lblDin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lblPin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub rtxtAns1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtxtAns1.TextChanged

    End Sub

    Private Sub cmbCycH_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCycH.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Copy and Cut act only when some text is selected; with nothing selected, the clipboard is
    ''' left as it was.
    ''' </summary>
    Private Sub COPYToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COPYToolStripMenuItem.Click
        If Me.rtxtAns1.SelectionLength > 0 Then
            Me.rtxtAns1.Copy()  'コピー
        End If
    End Sub


    Private Sub CUTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CUTToolStripMenuItem.Click
        If Me.rtxtAns1.SelectionLength > 0 Then
            Me.rtxtAns1.Cut()  '切り取り
        End If
    End Sub


    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        Dim d As IDataObject
        d = System.Windows.Forms.Clipboard.GetDataObject
        ' Clipboard text, if present, replaces the current selection or is inserted at the caret.
        ' GetData returns an Object, which is converted to a String on assignment.
        If d.GetDataPresent(DataFormats.Text) Then rtxtAns1.SelectedText = d.GetData(DataFormats.Text)
    End Sub


    ''' <summary>
    ''' ClearUndo right after Undo leaves no history behind, so the menu offers only a single step
    ''' back.
    ''' </summary>
    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        If Me.rtxtAns1.CanUndo Then     '実行可ならば
            Me.rtxtAns1.Undo()          '元に戻す
            Me.rtxtAns1.ClearUndo()     'ユ－ザ－履歴を消去
        End If
    End Sub

    '物性推算の選択-----------------------------------------------------------------------
    Private Sub 物性推算ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 物性推算ToolStripMenuItem.Click
        ' Switching tabs also changes AcceptButton, so Enter runs the calculation of the visible
        ' tab.
        TabControl1.SelectedIndex = 1
        Me.AcceptButton = btnCal
    End Sub

    Private Sub 冷凍サイクルToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 冷凍サイクルToolStripMenuItem.Click
        TabControl1.SelectedIndex = 0
        Me.AcceptButton = btnCyc
    End Sub

    ''' <summary>
    ''' A new PrintDocument is created on each use, so the PrintPage handler is attached to that one
    ''' document only and is never doubled across prints. Nothing is printed if the dialog is
    ''' cancelled.
    ''' </summary>
    Private Sub 計算結果の印刷PToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 計算結果の印刷PToolStripMenuItem.Click
        ' プリンタに関する情報をまとめる
        Dim pd As New System.Drawing.Printing.PrintDocument()

        ' プリントダイアログの設定
        Dim pdialog As New System.Windows.Forms.PrintDialog
        pdialog.Document = pd

        ' プリントダイアログを表示する
        If pdialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            ' 印刷イベントを追加する
            AddHandler pd.PrintPage, _
                 New System.Drawing.Printing.PrintPageEventHandler(AddressOf pd_PrintPage)

            ' 印刷を開始する
            pd.Print()
        End If

    End Sub

    ''' <summary>
    ''' Prints rtxtAns1 line by line, wrapping at the margin width, over as many pages as needed.
    ''' The position in the text lives in the Static c, which survives between PrintPage calls, so
    ''' each page continues where the last one stopped.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        '印刷する文字列を初期化
        Dim str As String = rtxtAns1.Text
        ' c is the index of the next character to print. It goes back to 0 once everything is
        ' printed, so the next print job starts from the top.
        Static c As Integer = 0

        'フォントを設定する
        Dim fnt As New System.Drawing.Font("ＭＳ Ｐゴシック", 10)

        '印刷開始の処理
        If (c = 0) Then
            ' On the first page, line endings are reduced to a single LF, so the inner loop only
            ' has to look for one break character.
            str = str.Replace(vbCrLf, vbLf)
            str = str.Replace(vbCr, vbLf)
        End If

        ' My here is a local Integer holding the Y position; inside this method it hides the My
        ' namespace.
        Dim Mx, My As Integer
        Mx = e.MarginBounds.Left
        My = e.MarginBounds.Top

        'テキストボックスの文字列をすべて印刷するまで繰り返す
        Do While (e.MarginBounds.Bottom > My + fnt.Height) AndAlso _
                 (c < str.Length)
            '一行ずつ文字列を印刷する
            Dim line As String = ""
            ' Characters are added one at a time. An LF ends the line and is consumed. If the line
            ' grows wider than the margin, its last character is dropped and c is not advanced, so
            ' that character opens the next line. For example, if "ABCD" measures too wide after
            ' D, "ABC" is printed and D starts the next line.
            Do
                If c >= str.Length OrElse str.Chars(c) = vbLf Then
                    c += 1
                    Exit Do
                End If

                line += str.Chars(c)

                If e.Graphics.MeasureString(line, fnt).Width > _
                    e.MarginBounds.Width Then
                    line = line.Substring(0, line.Length - 1)
                    Exit Do
                End If
                c += 1
            Loop

            '一行を印刷する
            e.Graphics.DrawString(line, fnt, Brushes.Black, Mx, My)

            'Y座標を次の行へ移動
            My = CInt(My + fnt.GetHeight(e.Graphics))
        Loop

        'まだ印刷するデータがあるかどうか調べる
        If (c >= str.Length) Then
            '全部印刷した時
            e.HasMorePages = False

            '※例えば複数ページ印刷した後に、後から印刷するものも、
            '印刷するデータがもうないのに、「もうデータはない」という
            '情報がきちんと入力されていない場合があった為、初期化処理を修正

            c = 0 '初期化

        Else
            '全部印刷していない時
            e.HasMorePages = True
        End If
        ' The font is created and disposed on every page.
        fnt.Dispose()
    End Sub

    ''' <summary>
    ''' Saves rtxtAns1 in the format matching the chosen filter entry: 1 as plain text, 2 as rich
    ''' text, 3 as Unicode plain text.
    ''' </summary>
    Private Sub 計算結果の保存SToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 計算結果の保存SToolStripMenuItem.Click
        '初期設定（入力された名前）
        SaveFileDialog1.FileName = ""
        'ファイルの種類の設定
        SaveFileDialog1.Filter = _
            "テキストファイル(*.txt)|*.txt|RTF(リッチテキストファイル)(*.rtf)|*.rtf|すべてのファイル(*.*)|*.*"

        'ダイアログを表示する
        Dim fileType As RichTextBoxStreamType
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

            Select Case SaveFileDialog1.FilterIndex
                Case 1 'テキストファイルの時
                    fileType = RichTextBoxStreamType.PlainText
                Case 2 'RTFの時
                    fileType = RichTextBoxStreamType.RichText
                Case 3 'すべてのファイルの時
                    fileType = RichTextBoxStreamType.UnicodePlainText
            End Select

            ' SaveFile writes the whole box, not just the selection, and replaces any existing
            ' file of that name.
            rtxtAns1.SaveFile(SaveFileDialog1.FileName, fileType)

        End If
    End Sub

    ''' <summary>
    ''' End stops the program at once, without raising the forms' closing events.
    ''' </summary>
    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        End
    End Sub

    Private Sub バージョン情報ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョン情報ToolStripMenuItem.Click
        ' Shown modally; this window waits until AboutBox1 is closed.
        AboutBox1.ShowDialog()
    End Sub


    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        rtxtAns1.SelectAll()
    End Sub

    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        ' Clearing asks for confirmation first; answering No leaves the box untouched.
        Dim result As DialogResult = MessageBox.Show("消去しますか？",
                                      "確認",
                                      MessageBoxButtons.YesNo)

        If result = DialogResult.Yes Then
            rtxtAns1.Clear()
        Else
            Exit Sub
        End If
    End Sub


    Private Sub lblRNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRNo.Click
        ' This RData is the member visible to the form, not the local array of the same name
        ' inside SelectRef.
        Call RData()

    End Sub


    Private Sub 単位ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 単位ToolStripMenuItem.Click
        ' frmEnv is shown without waiting for it to close, so this window stays usable meanwhile.
        frmEnv.Visible = True

    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged

    End Sub

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub

    Private Sub Rcycleへの要望不具合ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rcycleへの要望不具合ToolStripMenuItem.Click
        ' URLをデフォルトブラウザで開く
        Dim url As String = "https://support.example/contact"
        ' Passing the address straight to Process.Start works only when shell execution is on;
        ' where it is off by default, the call throws. The Catch then retries through the
        ' platform's own opener: cmd's start on Windows, xdg-open on Linux, open on macOS. On any
        ' other platform a message box is shown instead.
        Try
            Process.Start(url)
        Catch
            If System.Runtime.InteropServices.RuntimeInformation.IsOSPlatform(System.Runtime.InteropServices.OSPlatform.Windows) Then
                Process.Start(New ProcessStartInfo("cmd", $"/c start {url}"))
            ElseIf System.Runtime.InteropServices.RuntimeInformation.IsOSPlatform(System.Runtime.InteropServices.OSPlatform.Linux) Then
                Process.Start("xdg-open", url)
            ElseIf System.Runtime.InteropServices.RuntimeInformation.IsOSPlatform(System.Runtime.InteropServices.OSPlatform.OSX) Then
                Process.Start("open", url)
            Else
                MessageBox.Show("https://support.example/contactに接続できません",
                                      "確認",
                                      MessageBoxButtons.YesNo)
            End If
        End Try
    End Sub


End Class
