' Stand-in for the CAD host's application API (SolidWorks.Interop.sldworks): the host is not rebuilt
' here. It keeps parts, their features, a sketch and the add-in's menus in memory, and writes each
' block it builds and each menu change on standard output.
Imports System.Globalization
Imports System.Runtime.InteropServices

Namespace sldworks

    <ProgId("SldWorks.Application.22")>
    Public Class SldWorks
        Private ReadOnly defaultPartTemplate As String = "Part.prtdot"
        Private parts As Integer
        Private ReadOnly callbackObjects As New Dictionary(Of Integer, Object)
        Private ReadOnly menus As New List(Of String)
        ' "Item@Menu" path -> cookie and callback string
        Private ReadOnly menuItems As New Dictionary(Of String, KeyValuePair(Of Integer, String))

        Public Property Visible As Boolean

        Public Function GetUserPreferenceStringValue(ByVal UserPreference As Integer) As String
            ' This always gives the fixed name Part.prtdot, where the host returns the default
            ' part template set in its options, and every other preference gives an empty string
            ' here.
            If UserPreference = swconst.swUserPreferenceStringValue_e.swDefaultTemplatePart Then Return defaultPartTemplate
            Return ""
        End Function

        Public Function NewDocument(ByVal TemplateName As String, ByVal PaperSize As Integer, ByVal Width As Double, ByVal Height As Double) As ModelDoc2
            ' TemplateName, PaperSize, Width and Height are ignored, so any template gives a part
            ' named Part1, Part2 and so on, where the host opens the template and gives Nothing
            ' when it cannot.
            parts += 1
            Return New ModelDoc2("Part" & parts)
        End Function

        Public Sub SetAddinCallbackInfo(ByVal ModuleHandle As Integer, ByVal Callbacks As Object, ByVal Cookie As Integer)
            callbackObjects(Cookie) = Callbacks
        End Sub

        Public Sub AddMenu(ByVal DocumentType As Integer, ByVal Menu As String, ByVal Position As Integer)
            menus.Add(Menu)
            Console.WriteLine("menu added: " & Menu)
        End Sub

        Public Sub AddMenuItem4(ByVal DocumentType As Integer, ByVal Cookie As Integer, ByVal MenuItem As String, ByVal Position As Integer,
                                ByVal MenuCallback As String, ByVal EnableMethod As String, ByVal Hint As String, ByVal Bitmap As String)
            menuItems(MenuItem) = New KeyValuePair(Of Integer, String)(Cookie, MenuCallback)
            Console.WriteLine("menu item added: " & MenuItem)
        End Sub

        Public Sub RemoveMenu(ByVal DocumentType As Integer, ByVal MenuItem As String, ByVal MenuCallback As String)
            If menus.Remove(MenuItem) Or menuItems.Remove(MenuItem) Then Console.WriteLine("menu removed: " & MenuItem)
        End Sub

        ' The host's part, not its API: a user picks the item at an "Item@Menu" path, and its callback
        ' "Name(argument)" is called by name on the object given for the item's cookie.
        Public Function PickMenuItem(ByVal MenuItem As String) As Boolean
            Dim item As KeyValuePair(Of Integer, String) = Nothing
            If Not menuItems.TryGetValue(MenuItem, item) Then Return False
            Dim callback = item.Value
            Dim open = callback.IndexOf("("c)
            CallByName(callbackObjects(item.Key), callback.Substring(0, open), CallType.Method, callback.Substring(open + 1, callback.Length - open - 2))
            Return True
        End Function
    End Class

    Public Class ModelDoc2
        Friend ReadOnly Name As String
        Friend ReadOnly Features As New List(Of Feature)
        Friend Selection As Feature

        Friend Sub New(ByVal name As String)
            Me.Name = name
            For Each plane In {"Front Plane", "Top Plane", "Right Plane"}
                Features.Add(New Feature(Me, plane, "RefPlane"))
            Next
            Features.Add(New Feature(Me, "Origin", "Origin"))
            SketchManager = New SketchManager(Me)
            FeatureManager = New FeatureManager(Me)
        End Sub

        Public ReadOnly Property SketchManager As SketchManager
        Public ReadOnly Property FeatureManager As FeatureManager

        Public Function FirstFeature() As Feature
            Return Features(0)
        End Function
    End Class

    Public Class Feature
        Private ReadOnly model As ModelDoc2
        Friend ReadOnly Name As String
        Private ReadOnly typeName As String

        Friend Sub New(ByVal model As ModelDoc2, ByVal name As String, ByVal typeName As String)
            Me.model = model
            Me.Name = name
            Me.typeName = typeName
        End Sub

        Public Function GetTypeName() As String
            Return typeName
        End Function

        Public Function GetNextFeature() As Feature
            Dim i = model.Features.IndexOf(Me) + 1
            Return If(i < model.Features.Count, model.Features(i), Nothing)
        End Function

        Public Function [Select](ByVal Append As Boolean) As Boolean
            ' Append is ignored and the selection is always replaced by this feature, where the
            ' host adds to the current selection when Append is True.
            model.Selection = Me
            Return True
        End Function
    End Class

    Public Class SketchManager
        Private ReadOnly model As ModelDoc2
        Friend IsOpen As Boolean
        Friend Plane As Feature
        ' width and height of the sketch's rectangle, Nothing until one is drawn
        Friend Rectangle As Double()

        Friend Sub New(ByVal model As ModelDoc2)
            Me.model = model
        End Sub

        ' Opens a sketch on the selected plane, or closes the open one.
        Public Sub InsertSketch(ByVal UpdateEditRebuild As Boolean)
            If IsOpen Then
                IsOpen = False
            ElseIf model.Selection IsNot Nothing Then
                IsOpen = True
                Plane = model.Selection
                Rectangle = Nothing
            End If
        End Sub

        Public Sub CreateCenterRectangle(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal CornerX As Double, ByVal CornerY As Double, ByVal CornerZ As Double)
            ' This is a Sub that keeps only the width and height, where the host draws the four
            ' lines about the given centre and returns them.
            If IsOpen Then Rectangle = {2 * Math.Abs(CornerX - X), 2 * Math.Abs(CornerY - Y)}
        End Sub
    End Class

    Public Class FeatureManager
        Private ReadOnly model As ModelDoc2
        Private extrusions As Integer

        Friend Sub New(ByVal model As ModelDoc2)
            Me.model = model
        End Sub

        ' Extrudes the sketch's rectangle blind by Depth, the sixth argument; the stand-in takes the
        ' others as the caller passes them and does not use them.
        Public Function FeatureExtrusion2(ByVal Arg1 As Boolean, ByVal Arg2 As Boolean, ByVal Arg3 As Boolean, ByVal Arg4 As Integer,
                                          ByVal Arg5 As Integer, ByVal Depth As Double, ByVal Arg7 As Double, ByVal Arg8 As Boolean,
                                          ByVal Arg9 As Boolean, ByVal Arg10 As Boolean, ByVal Arg11 As Boolean, ByVal Arg12 As Double,
                                          ByVal Arg13 As Double, ByVal Arg14 As Boolean, ByVal Arg15 As Boolean, ByVal Arg16 As Boolean,
                                          ByVal Arg17 As Boolean, ByVal Arg18 As Boolean, ByVal Arg19 As Boolean, ByVal Arg20 As Boolean,
                                          ByVal Arg21 As Integer, ByVal Arg22 As Double, ByVal Arg23 As Boolean) As Feature
            Dim sketch = model.SketchManager
            If sketch.Rectangle Is Nothing Then Return Nothing
            extrusions += 1
            Dim extrusion As New Feature(model, "Boss-Extrude" & extrusions, "Extrusion")
            model.Features.Add(extrusion)
            Console.WriteLine(String.Format(CultureInfo.InvariantCulture, "{0}: {1} on {2}, {3} x {4} x {5} m",
                                            model.Name, extrusion.Name, sketch.Plane.Name, sketch.Rectangle(0), sketch.Rectangle(1), Depth))
            Return extrusion
        End Function
    End Class

End Namespace
