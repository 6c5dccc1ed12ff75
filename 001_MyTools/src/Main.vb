' Registers this class in the registry so SolidWorks lists the add-in and loads it at startup,
' then hooks into the running application. ConnectToSW stores the application object in a shared
' field and builds a menu whose one item calls back into MenuCommands with "1" to open a modal
' form. DisconnectFromSW removes that menu before releasing the application object, so the App
' property is usable only between connect and disconnect.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports SolidWorks.Interop.swconst
Imports SolidWorks.Interop.swpublished
Imports SolidWorks.Interop.sldworks
<Guid("e4b65a99-9b90-46fd-a548-cfc43c5ac1e5"), ComVisible(True)>
Public Class Main
    
    Implements SwAddin
    
    Public Sub New()
    End Sub

	''' <summary>
	''' Shared, so every instance and the form code read the same application; it is Nothing before
	''' ConnectToSW and after DisconnectFromSW.
	''' </summary>
	Private Shared _app As SldWorks
	Friend Shared ReadOnly Property App As SldWorks
		Get
			Return _app
		End Get
	End Property

    Public Function ConnectToSW(ByVal ThisSW As Object, ByVal Cookie As Integer) As Boolean Implements SwAddin.ConnectToSW
        
        _app = ThisSW

        CreateUI(Cookie)

        Return True
    End Function

    Public Function DisconnectFromSW() As Boolean Implements SwAddin.DisconnectFromSW
        RemoveUI()

        Marshal.ReleaseComObject(App)
        _app = Nothing

        ' Collecting after the release lets wrappers still waiting on finalizers let go of the
        ' application.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Return True
    End Function

#Region "UI"

    <ComRegisterFunction()>
	Public Shared Sub RegisterFunction(ByVal t As  System.Type)
        Dim hklmReg As RegistryKey = Registry.LocalMachine
        Dim hkcuReg As RegistryKey = Registry.CurrentUser

        Dim sKeyname = "SOFTWARE\SolidWorks\Addins\{" & t.GUID.ToString() & "}"
        Dim aRegKey As RegistryKey = hklmReg.CreateSubKey(sKeyname)
        aRegKey.SetValue(Nothing, 1)
        aRegKey.SetValue("Description", "CreateCube by Sample Works Inc.")
        aRegKey.SetValue("Title", "CreateCube")

        sKeyname = "Software\SolidWorks\AddInsStartup\{" & t.GUID.ToString() & "}"
        aRegKey = hkcuReg.CreateSubKey(sKeyname)
        ' A value of 1 under AddInsStartup makes the add-in load when SolidWorks starts.
        aRegKey.SetValue(Nothing, 1)
    End Sub

    <ComUnregisterFunction()>
	Public Shared Sub UnregisterFunction(ByVal t As  System.Type)
        Dim hklmReg As RegistryKey = Registry.LocalMachine
        Dim hkcuReg As RegistryKey = Registry.CurrentUser

        Dim sKeyname = "SOFTWARE\SolidWorks\Addins\{" & t.GUID.ToString() & "}"
        ' DeleteSubKey throws when the key is already gone.
        hklmReg.DeleteSubKey(sKeyname)

        sKeyname = "Software\SolidWorks\AddInsStartup\{" & t.GUID.ToString() & "}"
        hkcuReg.DeleteSubKey(sKeyname)
    End Sub

    Private Sub CreateUI(ByVal Cookie As Integer)
        ' Registers this instance as the target, so callback strings such as "MenuCommands(1)" run
        ' its public methods.
        App.SetAddinCallbackInfo(0, Me, Cookie)
        App.AddMenu(swDocumentTypes_e.swDocNONE, "My Tools", -1)
        App.AddMenuItem4(swDocumentTypes_e.swDocNONE, Cookie, "Create Block@My Tools", -1, "MenuCommands(1)", vbNullString, vbNullString, vbNullString)
    End Sub

    Private Sub RemoveUI()
        ' The item is removed before its parent menu.
        App.RemoveMenu(swDocumentTypes_e.swDocNONE, "Create Block@My Tools", "MenuCommands(1)")
		App.RemoveMenu(swDocumentTypes_e.swDocNONE, "My Tools", vbNullString)
    End Sub

    Public Sub MenuCommands(data As String)
        Select Case data
            Case 1
				Dim f As New MyTools.Form1
				' ShowDialog blocks until the form closes, and only then is the form disposed.
				f.ShowDialog()
				f.Dispose()
        End Select
    End Sub

#End Region

End Class
