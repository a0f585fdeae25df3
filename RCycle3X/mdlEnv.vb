' Turns the unit choices on the settings form into shared unit labels and conversion factors,
' rebuilds the main form's input lists and range label in those units, and loads one refrigerant's
' property data into shared fields before showing it on the property form. subEnv reads MolarMass
' into cEunit, and RData writes MolarMass, so cEunit only matches the current refrigerant if
' subEnv runs after RData. RData in turn formats its values with the factors subEnv sets.
Option Strict Off
Option Explicit On

Module mdlEnv
    '環境設定
    Dim subProp As New PPropLib3.clsPProp3
    Public Sub subEnv()
        '環境設定

        '環境設定ウインドウの選択で各変数を設定する
        If frmEnv.rbtnTunitC.Checked Then sTunit = "℃" : cTunit = 273.15 Else sTunit = "K" : cTunit = 0
        ' A displayed pressure is the stored value divided by cPunit, so a stored 5000 shows as
        ' 5.0 when MPa is chosen and as 5000 in kPa.
        If frmEnv.rbtnPunitK.Checked Then sPunit = "kPa" : cPunit = 1 Else sPunit = "MPa" : cPunit = 1000
        ' Densities are multiplied by cEunit, so 5 k㏖/㎥ with a molar mass of 32 shows as 160 kg/㎥.
        ' The molar mass is copied here, so cEunit keeps the value that was current when this line
        ' ran.
        If frmEnv.rbtnEunitg.Checked Then sEunit = "kg" : cEunit = MolarMass Else sEunit = "k㏖" : cEunit = 1

        'メインウインドウのコントロール内容を初期化
        frmMain.cmbCycH.Items.Clear()
        frmMain.cmbCycL.Items.Clear()
        frmMain.cmbSC.Items.Clear()
        frmMain.cmbSH.Items.Clear()
        frmMain.cmbDin1.Items.Clear()
        frmMain.cmbDin2.Items.Clear()

        '==サイクルデータの設定
        With frmMain.cmbCycH
            If .Items.Count < 1 Then
                .Items.Add("圧  力(" & sPunit & ")")
                .Items.Add("凝縮温度(" & sTunit & ")")
                .Items.Add("平均温度(" & sTunit & ")")
                .SelectedIndex = 0
            Else
                .Items.Item(1) = ("凝縮温度(" & sTunit & ")")
                .Items.Item(2) = ("平均温度(" & sTunit & ")")
            End If
        End With

        With frmMain.cmbCycL
            If .Items.Count < 1 Then
                .Items.Add("圧  力(" & sPunit & ")")
                .Items.Add("蒸発温度(" & sTunit & ")")
                .Items.Add("平均温度(" & sTunit & ")")
                .SelectedIndex = 0
            Else
                .Items.Item(1) = ("蒸発温度(" & sTunit & ")")
                .Items.Item(2) = ("平均温度(" & sTunit & ")")
            End If
        End With

        ' The subcool item is always in K because it is a temperature difference, so only the
        ' outlet temperature item carries the chosen unit.
        With frmMain.cmbSC
            If .Items.Count < 1 Then
                .Items.Add("サブクール(K)")
                .Items.Add("出口温度(" & sTunit & ")")
                .SelectedIndex = 0
            Else
                .Items.Item(1) = ("出口温度(" & sTunit & ")")
            End If
        End With

        With frmMain.cmbSH
            If .Items.Count < 1 Then
                .Items.Add("スーパーヒート(K)")
                .Items.Add("入口温度(" & sTunit & ")")
                .SelectedIndex = 0
            Else
                .Items.Item(1) = ("入口温度(" & sTunit & ")")
            End If
        End With

        ' These two lists have no Count check and are filled right after being cleared, so their
        ' selections also return to index 0.
        With frmMain.cmbDin1
            .Items.Add("圧  力(" & sPunit & ")")
            .Items.Add("温  度(" & sTunit & ")")
            frmMain.cmbDin1.SelectedIndex = 0
        End With

        With frmMain.cmbDin2
            .Items.Add("温  度(" & sTunit & ")")
            .Items.Add("密　度(" & sEunit & "/㎥)")
            .Items.Add("比エンタルピ(kJ/" & sEunit & ")")
            .Items.Add("比エントロピ(kJ/" & sEunit & "K)")
            frmMain.cmbDin2.SelectedIndex = 0

        End With

        '==表示領域を設定する
        frmMain.lblRNo.Text = RegistryNumber & "　　計算可能範囲：温度=" & (Trnmin - cTunit).ToString("#0.00～") & (Trnmax - cTunit).ToString("#0.00") & sTunit & "  圧力= ～" & (Prnmax / cPunit).ToString("#0.0") & sPunit

    End Sub
    Public Sub RData()
        Dim Citems As Integer
        Dim sData(7) As String
        Dim nData(15) As Double
        Dim Estate(10, 4) As String
        Dim rText As String

        ' The values read below come from the arrays and item count passed here. Estate has rows 0
        ' to 10, so the loop over Citems needs Citems to be 11 or less.
        subProp.FData(RegistryNumber, sData, nData, Citems, Estate)

        '==物性表のデータ数は冷媒により異なる 

        rText = RegistryNumber
        CasNumber = sData(0) : Component = sData(1) : ChmiEqu = sData(2) : Name2 = sData(3)
        ' Rounding to three decimals uses AwayFromZero, so 102.03089 becomes 102.031.
        MolarMass = nData(0) : MolarMass = Math.Round(MolarMass, 3, MidpointRounding.AwayFromZero)
        Ttrip = nData(1) : Ttrip = Math.Round(Ttrip, 3, MidpointRounding.AwayFromZero)
        BoilingTemperature = nData(2) : BoilingTemperature = Math.Round(BoilingTemperature, 3, MidpointRounding.AwayFromZero)
        CriticalTemperature = nData(3) : CriticalTemperature = Math.Round(CriticalTemperature, 3, MidpointRounding.AwayFromZero)
        CriticalPressure = nData(4) : CriticalPressure = Math.Round(CriticalPressure, 3, MidpointRounding.AwayFromZero)
        CriticalDensity = nData(5) : CriticalDensity = Math.Round(CriticalDensity, 3, MidpointRounding.AwayFromZero)
        ' Omega, the range limits and the equation-of-state constants are stored without rounding.
        Omega = nData(6)
        Trnmin = nData(7) : Trnmax = nData(8)
        Prnmax = nData(9) : Drnmax = nData(10)
        Tceos = nData(11) : Dceos = nData(12) : Pceos = nData(13)

        ' "MIX" marks a blend, so Component and ChmiEqu are shown together as a composition in wt%
        ' instead of a CAS number and formula.
        If CasNumber = "MIX" Then
            rText = rText & "  混合冷媒：" & Component & "(" & ChmiEqu & "wt%)"
        Else
            rText = rText & "    CAS番号：" & CasNumber & "    名称：" & Component & "    化学式：" & ChmiEqu
        End If
        frmRdata.lblRName1.Text = rText
        rText = "許容濃度：" & sData(6) & "ppm" & "    爆発範囲："
        ' sData(4) holds the explosive range. When it is the nonflammable marker, the text is
        ' shown without the vol% unit.
        If sData(4) = "不燃" Then
            rText = rText & sData(4) & "    GWP(100年)：" & sData(5)
        Else
            rText = rText & sData(4) & "vol%" & "    GWP(100年)：" & sData(5)
        End If

        rText = rText & "    ASHRAE分類：" & sData(7)

        frmRdata.lblSEdata1.Text = rText
        ' MolarMass is a Double assigned to Text, and this relies on the implicit conversion that
        ' Option Strict Off allows.
        frmRdata.MolecularWeightLabel.Text = "分子量" : frmRdata.MolecularWeightValueLabel.Text = MolarMass

        '==物性表示フォームへ表示
        frmRdata.CriticalTemperatureLabel.Text = "臨界温度(" & sTunit & ")"
        frmRdata.CriticalPressureLabel.Text = "臨界圧力(" & sPunit & ")"
        frmRdata.CriticalDensityLabel.Text = "臨界密度(" & sEunit & "/㎥)"
        frmRdata.BoilingTemperatureLabel.Text = "標準沸点(" & sTunit & ")"
        frmRdata.lblsTtrip.Text = " 三重点(" & sTunit & ")"

        ' "0#.###" shows at least two integer digits and at most three decimals.
        frmRdata.CriticalTemperatureValueLabel.Text = (CriticalTemperature - cTunit).ToString("0#.###")
        ' This value is converted to text without a format string, so it shows every digit the
        ' division produces.
        frmRdata.CriticalPressureValueLabel.Text = (CriticalPressure / cPunit)
        frmRdata.CriticalDensityValueLabel.Text = (CriticalDensity * cEunit).ToString("#0.##")
        frmRdata.BoilingTemperatureValueLabel.Text = (BoilingTemperature - cTunit).ToString("0#.###")

        ' -999 means there is no triple point value, and "[-]" is shown in its place.
        If Ttrip <> -999 Then
            frmRdata.lblTtrip.Text = (Ttrip - cTunit).ToString("0#.###")
        Else
            frmRdata.lblTtrip.Text = "[-]"
        End If

        '==物性データの文献参照を表示
        rText = "◆状態式" & vbCrLf
        Dim rData1 As String = "◆粘性率" & vbCrLf
        Dim rData2 As String = "◆熱伝導率" & vbCrLf

        ' Column 0 of each Estate row chooses one of three text blocks. Rows with any other
        ' category are skipped. The blocks are joined as equation of state, then viscosity, then
        ' thermal conductivity.
        For i As Integer = 0 To Citems - 1
            Select Case Estate(i, 0)

                Case "EOS"
                    'vbCrLf:=改行
                    If Estate(i, 1) = "ISO" Then
                        ' An "ISO" row is shown as a fixed reference line, and its other columns
                        ' are not used.
                        rText = rText & "・ISO175842022-Refrigerant properties(2022)" & vbCrLf
                    Else
                        rText = rText & "・" & Estate(i, 1) & ":" & Estate(i, 2) & ":" & Estate(i, 3) & ":" & vbCrLf
                    End If

                Case "Viscosity"

                    ' ECS rows put column 3 first and show column 2 as the reference, the reverse
                    ' of the plain row layout.
                    If Estate(i, 1) = "ECS" Then
                        rData1 = rData1 & "・対応状態原理：" & Estate(i, 3) & "(参照:" & Estate(i, 2) & ")" & vbCrLf
                    Else
                        rData1 = rData1 & "・" & Estate(i, 1) & ":" & Estate(i, 2) & ":" & Estate(i, 3) & vbCrLf
                    End If

                Case "Viscosity0"
                    rData1 = rData1 & "・希薄気体：" & Estate(i, 1) & ":" & Estate(i, 2) & " : " & Estate(i, 3) & vbCrLf
                Case "ViscosityR"
                    rData1 = rData1 & "・粘性データ：" & Estate(i, 1) & ":" & Estate(i, 2) & " : " & Estate(i, 3) & vbCrLf

                Case "Thermal conductivity"
                    If Estate(i, 1) = "ECS" Then
                        rData2 = rData2 & "・対応状態原理：" & Estate(i, 3) & "(参照 : " & Estate(i, 2) & ")" & vbCrLf
                    Else
                        rData2 = rData2 & "・" & Estate(i, 1) & " : " & Estate(i, 2) & " : " & Estate(i, 3) & vbCrLf
                    End If

                Case "Thermal conductivity0"
                    rData2 = rData2 & "・希薄気体 : " & Estate(i, 1) & " : " & Estate(i, 2) & " : " & Estate(i, 3) & vbCrLf
                Case "Thermal conductivityR"
                    rData2 = rData2 & "・熱伝導データ : " & Estate(i, 1) & " : " & Estate(i, 2) & " : " & Estate(i, 3) & vbCrLf
                Case "Thermal conductivityC"
                    rData2 = rData2 & "・臨界近傍 : " & Estate(i, 1) & " : " & Estate(i, 2) & " : " & Estate(i, 3) & vbCrLf
            End Select
        Next

        frmRdata.txtReferx.Text = rText & rData1 & rData2

        ' ShowDialog is modal, so RData returns only after the user closes the property form.
        frmRdata.ShowDialog()

    End Sub

End Module
