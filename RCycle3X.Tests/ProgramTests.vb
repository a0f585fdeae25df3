Imports System.Windows.Forms
Imports RCycle3X

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The jobs as a user runs them: the main window's menus, fields and buttons.</summary>
Public Class ProgramTests
    ''' <summary>
    ''' StartLabel is captured only when Main first shows the form, so it records the label as the
    ''' program started. Tests share one form, which is why the assembly turns off parallel tests.
    ''' </summary>
    Private Shared StartLabel As String

    Private Shared ReadOnly Property Main As frmMain
        Get
            ' This is the project's default instance, so every test drives the same window and its
            ' state carries over.
            Dim f As frmMain = Global.RCycle3X.My.MyProject.Forms.frmMain
            If Not f.Visible Then
                f.Show()
                StartLabel = f.lblRNo.Text
            End If
            Return f
        End Get
    End Property

    ''' <summary>Sets the units as frmEnv does, then presses its OK.</summary>
    Private Shared Sub Units(kelvin As Boolean, kPa As Boolean, molar As Boolean)
        ' The menu item opens the unit dialog. Each radio pair is set as a complement before OK
        ' applies it.
        Main.単位ToolStripMenuItem.PerformClick()
        Dim e As frmEnv = Global.RCycle3X.My.MyProject.Forms.frmEnv
        e.rbtnTunitK.Checked = kelvin : e.rbtnTunitC.Checked = Not kelvin
        e.rbtnPunitK.Checked = kPa : e.rbtnPunitM.Checked = Not kPa
        e.rbtnEunitM.Checked = molar : e.rbtnEunitg.Checked = Not molar
        e.btnUnit.PerformClick()
    End Sub

    Private Shared Function Choose(item As ToolStripMenuItem) As frmMain
        Dim f As frmMain = Main
        ' Units are reset to °C, MPa and the mass basis before the refrigerant is chosen, so the
        ' label assertions can expect ℃ and MPa.
        Units(False, False, False)
        item.PerformClick()
        f.rtxtAns1.Clear()
        Return f
    End Function

    ''' <summary>Opens a modal dialog through act and closes it as soon as it shows.</summary>
    Private Shared Sub CloseWhenShown(dlg As Form, act As Action)
        ' Closing on Shown lets the modal call inside act return. The handler is removed
        ' afterwards, so later shows of the same instance stay open.
        Dim h As EventHandler = Sub(s, e) dlg.Close()
        AddHandler dlg.Shown, h
        act()
        RemoveHandler dlg.Shown, h
    End Sub

    Private Shared Function Cycle(f As frmMain, iH As Integer, H As String, iL As Integer, L As String, SC As String, SH As String, Optional iSC As Integer = 0) As String
        f.冷凍サイクルToolStripMenuItem.PerformClick()
        ' Index 0 of cmbCycH is the pressure entry, as UnitsRelabelTheWindow checks. cmbSH is
        ' always left at index 0.
        f.cmbCycH.SelectedIndex = iH : f.txtCycH.Text = H
        f.cmbCycL.SelectedIndex = iL : f.txtCycL.Text = L
        f.cmbSC.SelectedIndex = iSC : f.txtSC.Text = SC
        f.cmbSH.SelectedIndex = 0 : f.txtSH.Text = SH
        f.rtxtAns1.Clear()
        f.btnCyc.PerformClick()
        Return f.rtxtAns1.Text
    End Function

    Private Shared Function Estimate(f As frmMain, i1 As Integer, v1 As String, i2 As Integer, v2 As String) As String
        f.物性推算ToolStripMenuItem.PerformClick()
        f.cmbDin1.SelectedIndex = i1 : f.txtDin1.Text = v1
        ' Index 1 of cmbDin2 is the density entry.
        f.cmbDin2.SelectedIndex = i2 : f.txtDin2.Text = v2
        f.rtxtAns1.Clear()
        f.btnCal.PerformClick()
        Return f.rtxtAns1.Text
    End Function

    ''' <summary>Runs act and closes the 入力エラー message it raises; tells whether one came up.</summary>
    Private Shared Function InputError(act As Action) As Boolean
        ' A Windows Forms Timer ticks only while messages are pumped, which happens while the
        ' modal error box inside act is open. It polls every 200 ms and closes the first window
        ' titled 入力エラー.
        Dim seen As Boolean = False, t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each w As Form In Application.OpenForms
                                   If w.Text = "入力エラー" Then seen = True : w.Close() : Exit For
                               Next
                           End Sub
        t.Start() : act() : t.Dispose()
        Return seen
    End Function

    <Fact>
    Public Sub StartOpensWithR32AndItsRangeInCelsius()
        Dim f As frmMain = Main
        Assert.StartsWith("R32", StartLabel)
        Assert.Contains("温度=-136.81～161.85℃  圧力= ～70.0MPa", StartLabel)
        Assert.Equal(0, f.TabControl1.SelectedIndex)
    End Sub

    <Fact>
    Public Sub RefrigerantMenuLoadsTheChoice()
        Dim f As frmMain = Choose(Main.R134aToolStripMenuItem)
        ' The count covers every item of the 冷媒 menu.
        Assert.Equal(22, f.冷媒ToolStripMenuItem.DropDownItems.Count)
        Assert.StartsWith("R134a", f.lblRNo.Text)
        Assert.Contains("-103.30～181.85℃", f.lblRNo.Text)
    End Sub

    <Fact>
    Public Sub UnitsRelabelTheWindow()
        Dim f As frmMain = Choose(Main.R134aToolStripMenuItem)
        ' Switching to K, kPa and the molar basis relabels both the range and the combo entries.
        ' R134a is clicked again before estimating, so the result prints ρ in k㏖/m3.
        Units(True, True, True)
        Assert.Contains("169.85～455.00K  圧力= ～70000.0kPa", f.lblRNo.Text)
        Assert.Equal("圧  力(kPa)", f.cmbCycH.Items(0))
        Assert.Equal("密　度(k㏖/㎥)", f.cmbDin2.Items(1))
        f.R134aToolStripMenuItem.PerformClick()
        Assert.Contains("ρ=11.776 k㏖/m3", Estimate(f, 0, "1000", 0, "300"))
        ' The defaults are restored, because the shared form carries its units into later tests.
        Units(False, False, False)
        Assert.Contains("-103.30～181.85℃  圧力= ～70.0MPa", f.lblRNo.Text)
    End Sub

    <Fact>
    Public Sub RangeLabelOpensTheRefrigerantInformation()
        Dim f As frmMain = Choose(Main.R134aToolStripMenuItem)
        Dim r As frmRdata = Global.RCycle3X.My.MyProject.Forms.frmRdata
        ' Label has no PerformClick, so the protected OnClick is invoked by reflection to raise
        ' the click.
        CloseWhenShown(r, Sub() GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.lblRNo, {EventArgs.Empty}))
        Assert.Contains("CAS番号：811-97-2", r.lblRName1.Text)
        Assert.Contains("ASHRAE分類：A1", r.lblSEdata1.Text)
        Assert.Equal("102.032", r.MolecularWeightValueLabel.Text)
        Assert.Equal("臨界温度(℃)", r.CriticalTemperatureLabel.Text)
        Assert.Equal("101.06", r.CriticalTemperatureValueLabel.Text)
        Assert.Contains("TillnerRoth", r.txtReferx.Text)
        Assert.Contains("◆粘性率" & vbCrLf & "・Huber", r.txtReferx.Text)
        ' The pressure range stays a pressure after the dialog.
        Assert.Equal(70000.0, mdlProp.Prnmax)
        Assert.Contains("P=10 MPa", Estimate(f, 0, "10", 0, "20"))
    End Sub

    <Fact>
    Public Sub CycleByCondensingAndEvaporatingTemperature()
        Dim f As frmMain = Choose(Main.R32ToolStripMenuItem)
        ' rbtncs leaves the 回収動力 line out, and rbtnch adds it. The test restores rbtncs so later
        ' cycles start the same way.
        f.rbtncs.Checked = True
        Dim s As String = Cycle(f, 1, "40", 1, "0", "5", "5")
        Assert.Contains("COP(冷却)=", s)
        Assert.Contains("高圧側露点：2.4783", s)
        Assert.Contains("低圧側露点：0.81", s)
        Assert.DoesNotContain("回収動力", s)
        f.rbtnch.Checked = True
        Assert.Contains("回収動力", Cycle(f, 1, "40", 1, "0", "5", "5"))
        f.rbtncs.Checked = True
    End Sub

    <Fact>
    Public Sub TranscriticalCycleKeepsTheGasCoolerOutletTemperature()
        Dim f As frmMain = Choose(Main.R744ToolStripMenuItem)
        ' The low side is given two ways: index 1 with "0", and index 0 with "3.4851". Both must
        ' give the same expansion-valve line, for both settings of the radio pair.
        For Each low As String() In {New String() {"1", "0"}, New String() {"0", "3.4851"}}
            For Each isentropic As Boolean In {False, True}
                f.rbtnch.Checked = isentropic : f.rbtncs.Checked = Not isentropic
                Dim s As String = Cycle(f, 0, "10", CInt(low(0)), low(1), "35", "5", 1)
                Assert.Contains("膨張弁入口：10        35.0      289.5", s)
                Assert.Contains("高圧側露点：  --- 超臨界", s)
                Assert.Contains("高圧側沸点：  --- 超臨界", s)
                If isentropic Then Assert.Contains("回収動力(容積基準)= 1185.", s)
            Next
        Next
        f.rbtncs.Checked = True
    End Sub

    <Fact>
    Public Sub CycleReportsAnOutOfRangeHighSide()
        Dim f As frmMain = Choose(Main.R32ToolStripMenuItem)
        ' An 80 MPa high side, beyond the 70 MPa range, is reported inside the output text, not in
        ' a message box.
        Assert.Contains("入力エラー：高圧側圧力に誤りがあります", Cycle(f, 0, "80", 0, "0.8", "5", "5"))
    End Sub

    <Fact>
    Public Sub PropertyEstimationOfSaturationAndState()
        Dim f As frmMain = Choose(Main.R134aToolStripMenuItem)
        ' An empty second field is accepted for this input.
        Dim s As String = Estimate(f, 1, "0", 0, "")
        Assert.Contains("P =0.2928", s)
        Assert.Contains("H =200 kJ/kg", s)
        s = Estimate(f, 0, "1", 0, "50")
        Assert.Contains("気　相", s)
        ' Each given value is checked: a temperature beside a pressure, a density beside a temperature.
        Assert.True(InputError(Sub() s = Estimate(f, 0, "1", 0, "500")))
        Assert.Equal("", s)
        Assert.True(InputError(Sub() s = Estimate(f, 1, "20", 1, "5000")))
        Assert.Equal("", s)
        ' RProp's (P, S) beyond the saturated vapour is vapour.
        Dim TK(2) As Double, PK(2) As Double, D(2) As Double, H(2) As Double, Sn(2) As Double, Cp(2) As Double, Cv(2) As Double, XQ As Double
        ' PK(0) is 1000 kPa. The entropy is put on the molar basis by scaling 1.8 by
        ' mdlProp.MolarMass.
        PK(0) = 1000 : Sn(0) = 1.8 * mdlProp.MolarMass
        mdlProp.RProp("PS", TK, PK, D, H, Sn, Cp, Cv, XQ)
        Assert.Equal(1.0, XQ)
    End Sub

    <Fact>
    Public Sub DiagnosticTablesRun()
        Dim f As frmMain = Choose(Main.R32ToolStripMenuItem)
        ' Entering "-888" as the first value prints the diagnostic tables, which end with "test
        ' mode end".
        Dim s As String = Estimate(f, 0, "-888", 0, "")
        Assert.Contains("FD_PT", s)
        Assert.Contains("  test mode end", s)
    End Sub

    <Fact>
    Public Sub ContextMenuPastesAndCuts()
        Dim f As frmMain = Main
        f.rtxtAns1.Clear()
        Clipboard.SetText("abc")
        ' Pasting fills the box. Select all with cut then empties it and puts the text back on the
        ' clipboard.
        f.PasteToolStripMenuItem.PerformClick()
        Assert.Equal("abc", f.rtxtAns1.Text)
        f.SelectAllToolStripMenuItem.PerformClick()
        f.CUTToolStripMenuItem.PerformClick()
        Assert.Equal("", f.rtxtAns1.Text)
        Assert.Equal("abc", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub MenusSwitchTheTabAndTheEnterButton()
        Dim f As frmMain = Main
        f.物性推算ToolStripMenuItem.PerformClick()
        Assert.Equal(1, f.TabControl1.SelectedIndex)
        ' Each menu also sets AcceptButton, so Enter presses the calculate button of the tab it
        ' selects.
        Assert.Same(f.btnCal, f.AcceptButton)
        f.冷凍サイクルToolStripMenuItem.PerformClick()
        Assert.Equal(0, f.TabControl1.SelectedIndex)
        Assert.Same(f.btnCyc, f.AcceptButton)
    End Sub

    <Fact>
    Public Sub AboutBoxOpens()
        Dim a As AboutBox1 = Global.RCycle3X.My.MyProject.Forms.AboutBox1
        ' The version menu opens AboutBox1 modally, so it is closed as soon as it shows.
        CloseWhenShown(a, Sub() Main.バージョン情報ToolStripMenuItem.PerformClick())
        Assert.StartsWith("バージョン情報", a.Text)
    End Sub
End Class
