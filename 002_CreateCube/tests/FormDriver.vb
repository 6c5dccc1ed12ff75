' Drives a Create Cube form as its user does, and captures what a run writes on standard output.
Module FormDriver

    ' Types the three sizes into the shown form and clicks Create Block.
    Sub EnterSizesAndClick(ByVal form As Form, ByVal height As String, ByVal length As String, ByVal depth As String)
        form.Controls.Find("txtHeight", True)(0).Text = height
        form.Controls.Find("txtLength", True)(0).Text = length
        form.Controls.Find("txtDepth", True)(0).Text = depth
        CType(form.Controls.Find("cmdCreate", True)(0), Button).PerformClick()
    End Sub

    Sub Capture(ByVal output As StringWriter, ByVal action As Action)
        Dim previous = Console.Out
        Console.SetOut(output)
        Try
            action()
        Finally
            Console.SetOut(previous)
        End Try
    End Sub

    Function Lines(ByVal output As StringWriter) As String()
        Return output.ToString().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
    End Function

End Module
