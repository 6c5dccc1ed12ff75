' Does the CAD host's part for the add-in, and no more: loads it, picks its menu item, unloads it.
Imports SolidWorks.Interop.sldworks

Module Program

    <STAThread>
    Sub Main()
        Dim host As New SldWorks
        Dim addin As New MyTools.Main
        addin.ConnectToSW(host, 1)
        ' Opens the Create Cube dialog; the run goes on when it is closed.
        host.PickMenuItem("Create Block@My Tools")
        Try
            addin.DisconnectFromSW()
        Catch e As ArgumentException
            ' Mono's Marshal.ReleaseComObject refuses the stand-in host, which is no COM object.
            Console.WriteLine(e.Message)
        End Try
    End Sub

End Module
