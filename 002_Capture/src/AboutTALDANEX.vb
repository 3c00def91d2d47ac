''' <summary>
''' The about box: the program's name and version as its assembly carries them.
''' </summary>
Public Class AboutTALDANEX

    Private Sub AboutTALDANEX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbProductName.Text = My.Application.Info.ProductName
        lbVersion.Text = "버전 " & My.Application.Info.Version.ToString()
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Me.Close()
    End Sub
End Class
