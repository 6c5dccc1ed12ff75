''' <summary>
''' Checks Form1 on its own, outside the add-in: each test shows the form, types sizes through
''' FormDriver, clicks Create Block and compares the lines that the host class printed. A number
''' that cannot be read brings up a modal message box, which a timer answers, and nothing is
''' printed.
''' </summary>
Public Class Form1Tests

    <Fact>
    Public Sub CreateBlockBuildsCentredBlockOnSecondPlane()
        Dim output As New StringWriter
        Using form As New Form1
            form.Show()
            Capture(output, Sub() EnterSizesAndClick(form, "50", "100", "25"))
        End Using
        ' Top Plane is the second RefPlane in the new part's tree.
        Assert.Equal({"Part1: Boss-Extrude1 on Top Plane, 0.1 x 0.05 x 0.025 m"}, Lines(output))
    End Sub

    <Fact>
    Public Sub SizeThatIsNoNumberIsRefusedWithMessageAndMakesNoBlock()
        Dim output As New StringWriter
        Dim caption As String = Nothing
        ' The message box is modal: it is closed while it waits.
        Using WhenFormOpens(Function(f) Not TypeOf f Is Form1, Sub(box)
                                                                    caption = box.Text
                                                                    box.Close()
                                                                End Sub)
            Using form As New Form1
                form.Show()
                Capture(output, Sub() EnterSizesAndClick(form, "50", "ten", "25"))
            End Using
        End Using
        Assert.Equal("Create Cube", caption)
        Assert.Empty(Lines(output))
    End Sub

End Class
