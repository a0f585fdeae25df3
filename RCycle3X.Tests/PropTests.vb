''' <summary>The library's calls, as RCycle3X makes them (units K, kPa, mol/L, J/mol).</summary>
Public Class PropTests
    Private ReadOnly p As New PPropLib3.clsPProp3

    Private Function Load(RNo As String) As Double()
        Dim s(20) As String, n(20) As Double, c As Integer, e(10, 4) As String
        p.FData(RNo, s, n, c, e)
        Assert.NotEqual("-999", RNo)
        Return n
    End Function

    <Fact>
    Public Sub SaturationAndReferenceStateOfR134a()
        Dim n() As Double = Load("R134a")
        Dim T As Double = 273.15, PL As Double, PV As Double, DL As Double, DV As Double, H As Double, S As Double
        p.FPsat_T(T, PL, PV, DL, DV)
        Assert.Equal(292.8, PL, 1)
        Assert.Equal(PL, PV)
        p.FH_TD(T, DL, H) : p.FS_TD(T, DL, S)
        Assert.Equal(200.0, H / n(0), 6)
        Assert.Equal(1.0, S / n(0), 6)
    End Sub
End Class
