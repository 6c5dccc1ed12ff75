' Drives a Create Cube form as its user does, and captures what a run writes on standard output.
Module FormDriver

    ' Types the three sizes into the shown form and clicks Create Block.
    Sub EnterSizesAndClick(ByVal form As Form, ByVal height As String, ByVal length As String, ByVal depth As String)
        form.Controls.Find("txtHeight", True)(0).Text = height
        form.Controls.Find("txtLength", True)(0).Text = length
        form.Controls.Find("txtDepth", True)(0).Text = depth
        CType(form.Controls.Find("cmdCreate", True)(0), Button).PerformClick()
    End Sub

    ' Acts on the first open form that matches, from a timer on the message loop, so that a modal
    ' dialog can be answered while it waits. The caller disposes the returned timer.
    Function WhenFormOpens(ByVal match As Func(Of Form, Boolean), ByVal act As Action(Of Form)) As Timer
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim found = Application.OpenForms.Cast(Of Form)().FirstOrDefault(match)
                                   If found Is Nothing Then Return
                                   timer.Stop()
                                   act(found)
                               End Sub
        timer.Start()
        Return timer
    End Function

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
