Public Class FrmProgress
    ''' <summary>
    ''' The callers poll BooFrmProgress while a transfer runs and abort it when it turns False.
    ''' Only the user's cancel turns it False; a Close() by the callers leaves it as it is.
    ''' </summary>
    Private Sub BtnBatal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBatal.Click
        BooFrmProgress = False
    End Sub
End Class
