''' <summary>
''' Checks that the height, length and depth boxes hold numbers, then calls CreateSolidWorks and
''' CreateBlock in that order, passing the text as typed.
''' </summary>
Public Class Form1

    Private Sub cmdCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreate.Click
        If Not (IsNumeric(txtHeight.Text) And IsNumeric(txtLength.Text) And IsNumeric(txtDepth.Text)) Then
            MessageBox.Show("Height, length and depth must be numbers (mm).", Text)
            Exit Sub
        End If
        Call CreateSolidWorks()
        ' Runs after CreateSolidWorks sets swApp.
        Call CreateBlock(txtHeight.Text, txtLength.Text, txtDepth.Text)
    End Sub

End Class
