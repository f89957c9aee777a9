Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plays the CAD host and the user for the tests: a scene of one part, the add-on as the host
''' creates it, and a timer that acts on the dialog once it shows and closes each message box,
''' keeping its text.
''' </summary>
Friend Class TestHost
    Public ReadOnly Part As New EyeShape(New EyeApplication, EyeShapeTypes.eyeShapePart, Nothing)
    Public ReadOnly AddOn As Object = CreateObject("ICAOBeam.Beam")
    Public ReadOnly Messages As New List(Of String)

    ' Drops a placeholder beam item at (1, 2, 3) metres into the part.
    Public Sub Drop(ByVal user As Action(Of UIForm))
        Dim objItem As EyeShape = Part.Shapes(EyeShapeTypes.eyeShapeBuilt).Add
        Dim objPosition = objItem.Components(EyeShapeComponentTypes.eyeShapeComponentTypePositionAndAnchor).Add
        For i = 1 To 3
            objPosition.Variable(i).Value = CDbl(i)
        Next
        Run(Sub() AddOn.Drop(objItem, 0, 0), user)
    End Sub

    Public Sub DblClick(ByVal objBeam As EyeShape, ByVal user As Action(Of UIForm))
        Run(Sub() AddOn.DblClick(objBeam, 0, 0), user)
    End Sub

    ' Drops a beam of the family and designation chosen by pick, with the length typed in.
    Public Function DropBeam(ByVal pick As Action(Of UIForm), ByVal strLength As String) As EyeShape
        Drop(Sub(f)
                 pick(f)
                 f.txtLength.Text = strLength
                 f.cmdOK.PerformClick()
             End Sub)
        Return Part.History.Last()
    End Function

    ' One timer acts as the user once the dialog shows; another closes each message box, since a
    ' timer does not tick again while its own handler waits on a modal box.
    Private Sub Run(ByVal hostCall As Action, ByVal user As Action(Of UIForm))
        Dim bActed As Boolean
        Using objUser As New Timer With {.Interval = 50}, objBoxes As New Timer With {.Interval = 50}
            AddHandler objBoxes.Tick, Sub()
                                          Dim objBox As Form = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                          If objBox Is Nothing Then Return
                                          Messages.Add(CStr(objBox.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objBox)))
                                          objBox.Close()
                                      End Sub
            AddHandler objUser.Tick, Sub()
                                         If bActed OrElse objUIForm Is Nothing OrElse Not objUIForm.Visible Then Return
                                         bActed = True
                                         user(objUIForm)
                                         If objUIForm IsNot Nothing AndAlso objUIForm.Visible Then objUIForm.cmdCancel.PerformClick()
                                     End Sub
            objBoxes.Start()
            objUser.Start()
            hostCall()
        End Using
        Assert.True(bActed, "the dialog did not open")
    End Sub

    Public Shared Function Element(ByVal objBeam As EyeShape, ByVal index As Integer) As EyeShape
        Return objBeam.History(index - 1)
    End Function

    Public Shared Function Value(ByVal objShape As EyeShape, ByVal intType As EyeShapeComponentTypes, ByVal intId As Integer, Optional ByVal intSlot As Short = -1) As Object
        Return objShape.Components(intType).Item(1).Variable(intId, intSlot).Value
    End Function

    Public Shared Function SweepLength(ByVal objElement As EyeShape) As Double
        Return Value(objElement, EyeShapeComponentTypes.eyeShapeComponentTypeSolid, 1)
    End Function

    Public Shared Function Position(ByVal objShape As EyeShape) As Double()
        Return Enumerable.Range(1, 7).Select(Function(i) CDbl(Value(objShape, EyeShapeComponentTypes.eyeShapeComponentTypePositionAndAnchor, i))).ToArray()
    End Function
End Class
