''' <summary>
''' Dialog that, on load, places six caption and value label pairs into a grid on lbRData, and
''' closes when OK is clicked.
''' </summary>
Public Class frmRdata

    ''' <summary>
    ''' Closes the form; nothing on it is read or saved first.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The three-argument Add takes column then row, so each caption sits in row 0 with its value
    ''' below it in row 1, across columns 0 to 5.
    ''' </summary>
    Private Sub frmRdata_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbRData.Controls.Add(MolecularWeightLabel, 0, 0)
        lbRData.Controls.Add(MolecularWeightValueLabel, 0, 1)
        lbRData.Controls.Add(CriticalTemperatureLabel, 1, 0)
        lbRData.Controls.Add(CriticalTemperatureValueLabel, 1, 1)
        lbRData.Controls.Add(CriticalPressureLabel, 2, 0)
        lbRData.Controls.Add(CriticalPressureValueLabel, 2, 1)
        lbRData.Controls.Add(CriticalDensityLabel, 3, 0)
        lbRData.Controls.Add(CriticalDensityValueLabel, 3, 1)
        lbRData.Controls.Add(BoilingTemperatureLabel, 4, 0)
        lbRData.Controls.Add(BoilingTemperatureValueLabel, 4, 1)
        lbRData.Controls.Add(lblsTtrip, 5, 0)
        lbRData.Controls.Add(lblTtrip, 5, 1)

    End Sub

    Private Sub lbRData_Paint(sender As Object, e As PaintEventArgs) Handles lbRData.Paint

    End Sub
End Class
