Public Class Form1

    Private Sub cmdCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreate.Click
        Call CreateSolidWorks()
        ' Runs after CreateSolidWorks sets swApp; non-numeric text fails the Double conversion.
        Call CreateBlock(txtHeight.Text, txtLength.Text, txtDepth.Text)
    End Sub

End Class
