' Stand-in for the CAD host's add-in interface (SolidWorks.Interop.swpublished): the host itself is
' not rebuilt here; this is only what the add-in implements.
Namespace swpublished

    Public Interface SwAddin
        Function ConnectToSW(ByVal ThisSW As Object, ByVal Cookie As Integer) As Boolean
        Function DisconnectFromSW() As Boolean
    End Interface

End Namespace
