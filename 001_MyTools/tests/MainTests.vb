Imports Microsoft.Win32
Imports SolidWorks.Interop.sldworks

''' <summary>
''' Runs the add-in against SldWorks, which keeps its menus in memory and prints each change, and
''' against the machine's registry.
''' </summary>
Public Class MainTests

    <Fact>
    Public Sub LoadAddsMenuWhoseItemOpensForm1ThatCreatesBlock()
        Dim host As New SldWorks
        Dim output As New StringWriter
        ' The dialog is modal: it is filled in and closed while it waits.
        Using WhenFormOpens(Function(f) TypeOf f Is Form1, Sub(dialog)
                                                                EnterSizesAndClick(dialog, "50", "100", "25")
                                                                dialog.Close()
                                                            End Sub)
            ' The timer is started first because PickMenuItem runs the callback and does not
            ' return until the modal dialog is closed.
            Capture(output, Sub()
                                Assert.True(New Main().ConnectToSW(host, 1))
                                Assert.True(host.PickMenuItem("Create Block@My Tools"))
                            End Sub)
        End Using
        ' The text sizes 50, 100 and 25 come out as 0.1 x 0.05 x 0.025, length first, each divided
        ' by 1000.
        Assert.Equal({"menu added: My Tools", "menu item added: Create Block@My Tools",
                      "Part1: Boss-Extrude1 on Top Plane, 0.1 x 0.05 x 0.025 m"}, Lines(output))
    End Sub

    <Fact>
    Public Sub UnloadRemovesItemThenMenuAndReleasesHost()
        Dim host As New SldWorks
        Dim addin As New Main
        Dim output As New StringWriter
        Capture(output, Sub()
                            addin.ConnectToSW(host, 1)
                            ' Under Mono, Marshal.ReleaseComObject refuses what is not a COM object,
                            ' and no stand-in can be one.
                            Assert.Throws(Of ArgumentException)(Function() addin.DisconnectFromSW())
                        End Sub)
        ' The item was removed before DisconnectFromSW threw, so a pick now finds nothing.
        Assert.False(host.PickMenuItem("Create Block@My Tools"))
        ' Skip(2) drops the two lines written on connect, and the item goes before its menu.
        Assert.Equal({"menu removed: Create Block@My Tools", "menu removed: My Tools"}, Lines(output).Skip(2))
    End Sub

    <Fact>
    Public Sub RegisterWritesHostKeysAndUnregisterDeletesThem()
        ' Both keys are named by Main's GUID in braces, one under the machine and one under the
        ' current user.
        Dim addins = "SOFTWARE\SolidWorks\Addins\{" & GetType(Main).GUID.ToString() & "}"
        Dim startup = "Software\SolidWorks\AddInsStartup\{" & GetType(Main).GUID.ToString() & "}"
        ' RegisterFunction writes real keys in the registry of the machine that runs the test, and
        ' UnregisterFunction removes them.
        Main.RegisterFunction(GetType(Main))
        Using key = Registry.LocalMachine.OpenSubKey(addins)
            Assert.Equal({1, "CreateCube by Sample Works Inc.", "CreateCube"},
                         {key.GetValue(Nothing), key.GetValue("Description"), key.GetValue("Title")})
        End Using
        Using key = Registry.CurrentUser.OpenSubKey(startup)
            Assert.Equal(1, key.GetValue(Nothing))
        End Using

        Main.UnregisterFunction(GetType(Main))
        Assert.Null(Registry.LocalMachine.OpenSubKey(addins))
        Assert.Null(Registry.CurrentUser.OpenSubKey(startup))
        ' The keys are gone, so DeleteSubKey throws.
        Assert.Throws(Of ArgumentException)(Sub() Main.UnregisterFunction(GetType(Main)))
    End Sub

End Class
