''' <summary>
''' Button click runs mdlEnv.subEnv, then hides this form.
''' </summary>
Public Class frmEnv


    Private Sub btnUnit_Click(sender As Object, e As EventArgs) Handles btnUnit.Click
        mdlEnv.subEnv()
        ' Hiding leaves the form undisposed, so it can be shown again.
        Me.Visible = False
    End Sub
End Class
