' Host example: plays the CAD host's part and no more. It builds a scene of one application, page and
' part, and reads commands that drop, double-click, delete and list beams through the add-on.
Imports IronCADCOMInterop

Module HostExample

    Sub Main()
        Dim objApplication As New EyeApplication
        Dim objPart As New EyeShape(objApplication, EyeShapeTypes.eyeShapePart, Nothing) With {.Name = "Part"}
        Dim objAddOn As Object = CreateObject("ICAOBeam.Beam")
        Dim strWords() As String

        Console.WriteLine("Commands: drop X Y Z | dblclick N | delete N | list | quit  (N: shape number in the part, X Y Z in metres)")
        Do
            Console.Write("> ")
            Dim strLine As String = Console.ReadLine()
            If strLine Is Nothing Then Exit Do
            strWords = strLine.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If strWords.Length = 0 Then Continue Do
            Try
                Select Case strWords(0).ToLowerInvariant()
                    Case "drop"
                        ' A placeholder beam item, placed where it was dropped.
                        Dim objItem As EyeShape = objPart.Shapes(EyeShapeTypes.eyeShapeBuilt).Add
                        objItem.Name = "Beam item"
                        Dim objPosition = objItem.Components(EyeShapeComponentTypes.eyeShapeComponentTypePositionAndAnchor).Add
                        Dim i As Integer
                        For i = 1 To 3
                            objPosition.Variable(i).Value = Val(strWords(i))
                        Next i
                        objAddOn.Drop(objItem, 0, 0)
                    Case "dblclick"
                        objAddOn.DblClick(objPart.History(CInt(strWords(1)) - 1), 0, 0)
                    Case "delete"
                        objAddOn.ICBeam = objPart.History(CInt(strWords(1)) - 1)
                        objAddOn.Delete()
                    Case "list"
                        ListShape(objPart, "")
                    Case "quit"
                        Exit Do
                    Case Else
                        Console.WriteLine("Unknown command")
                End Select
            Catch ex As Exception
                Console.WriteLine("Error: " & ex.Message)
            End Try
        Loop
    End Sub

    Private Sub ListShape(ByVal objShape As EyeShape, ByVal strIndent As String)
        Console.WriteLine(strIndent & objShape.ShapeType.ToString() & " """ & objShape.Name & """")
        Dim intType As EyeShapeComponentTypes
        For Each intType In objShape.ComponentTypes()
            Dim i As Integer
            For i = 1 To objShape.Components(intType).Count
                Dim objComponent As EyeComponent = objShape.Components(intType).Item(i)
                Dim strVariables As String = ""
                Dim objVariable As KeyValuePair(Of String, EyeVariable)
                For Each objVariable In objComponent.Variables
                    strVariables &= " " & objVariable.Key & "=" & Convert.ToString(objVariable.Value.Value, Globalization.CultureInfo.InvariantCulture) & _
                        If(objVariable.Value.Expression Is Nothing, "", " (" & objVariable.Value.Expression & ")")
                Next objVariable
                Console.WriteLine(strIndent & "  " & intType.ToString() & ":" & strVariables)
                Dim j As Integer
                For j = 1 To objComponent.Profile.Contours.Count
                    Dim objContour As EyeProfileContour = objComponent.Profile.Contours.Item(j)
                    Console.WriteLine(strIndent & "    contour: points " & Join(objContour.Points) & "; fillets " & Join(objContour.Fillets) & "; circles " & Join(objContour.Circles))
                Next j
            Next i
        Next intType
        Dim objChild As EyeShape
        For Each objChild In objShape.History
            ListShape(objChild, strIndent & "    ")
        Next objChild
    End Sub

    Private Function Join(ByVal objValues As List(Of Double())) As String
        Return String.Join(" ", objValues.ConvertAll(Function(v) "(" & String.Join(", ", Array.ConvertAll(v, Function(d) Math.Round(d, 4).ToString(Globalization.CultureInfo.InvariantCulture))) & ")"))
    End Function

End Module
