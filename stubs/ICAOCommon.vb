' Replacement for the ICAOCommon library the add-on calls: system settings, the host's scene, unit
' conversion, shape placement and remembered dialog positions. Only the members the add-on calls.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms

Namespace ICAOCommon

    Public Class ICSystemUtils
        ' Resource strings follow the user interface language of the system.
        Public Shared Sub SetUiCulture()
            System.Threading.Thread.CurrentThread.CurrentUICulture = System.Globalization.CultureInfo.InstalledUICulture
        End Sub

        ' The form and the controls that inherit its font take the system's dialog font, or its
        ' default font when bDialogFont is False.
        Public Sub SetDefaultSystemFont(ByVal objForm As Form, ByVal bDialogFont As Boolean)
            objForm.Font = If(bDialogFont, SystemFonts.MessageBoxFont, SystemFonts.DefaultFont)
        End Sub
    End Class

    ' Walks the host's scene: every shape knows its parent and is its own shape history.
    Public Class SceneUtils
        Public Function GetShapeParent(ByVal objShape As Object) As Object
            Return objShape.Parent
        End Function

        Public Function GetShapeHistory(ByVal objShape As Object) As Object
            Return objShape
        End Function
    End Class

    Public Class UnitUtils
        Public Enum ICUnit
            IC_UNIT_METER = 1
            IC_UNIT_CENTIMETER = 2
            IC_UNIT_MILLIMETER = 3
            IC_UNIT_FOOT = 4
            IC_UNIT_INCH = 5
        End Enum

        Private Shared Function MetresPer(ByVal intUnit As ICUnit) As Double
            Select Case intUnit
                Case ICUnit.IC_UNIT_CENTIMETER
                    Return 0.01
                Case ICUnit.IC_UNIT_MILLIMETER
                    Return 0.001
                Case ICUnit.IC_UNIT_FOOT
                    Return 0.3048
                Case ICUnit.IC_UNIT_INCH
                    Return 0.0254
                Case Else
                    Return 1.0
            End Select
        End Function

        Public Function ConvertUnits(ByVal objPage As Object, ByVal dblValue As Double, ByVal intFrom As ICUnit, ByVal intTo As ICUnit) As Double
            Return dblValue * MetresPer(intFrom) / MetresPer(intTo)
        End Function
    End Class

    ''' <summary>
    ''' Position (metres) and rotation (axis and angle in radians) of a shape, kept in its
    ''' position-and-anchor component: variables 1 to 3, 4 to 6 and 7.
    ''' </summary>
    Public Class ICPosition
        Public Shape As Object
        Private m_dblPosition(2) As Double
        Private m_dblAxis() As Double = {0, 0, 1}
        Private m_dblAngle As Double

        Private Shared Function PositionComponent(ByVal objShape As Object) As Object
            Dim objComponents As Object = objShape.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypePositionAndAnchor)
            If objComponents.Count = 0 Then Return objComponents.Add
            Return objComponents.Item(1)
        End Function

        Public Sub GetPositionFromShape(ByVal objShape As Object)
            Dim objComponent As Object = PositionComponent(objShape)
            Dim i As Integer
            For i = 0 To 2
                m_dblPosition(i) = CDbl(If(objComponent.Variable(i + 1).Value, 0.0))
                m_dblAxis(i) = CDbl(If(objComponent.Variable(i + 4).Value, m_dblAxis(i)))
            Next i
            m_dblAngle = CDbl(If(objComponent.Variable(7).Value, 0.0))
        End Sub

        ' The anchor is the origin of the shape's own frame: the position alone.
        Public Sub SetAnchorPosition()
            Dim objComponent As Object = PositionComponent(Shape)
            Dim i As Integer
            For i = 0 To 2
                objComponent.Variable(i + 1).Value = m_dblPosition(i)
            Next i
        End Sub

        Public Sub SetShapePosition()
            Dim objComponent As Object = PositionComponent(Shape)
            Dim i As Integer
            SetAnchorPosition()
            For i = 0 To 2
                objComponent.Variable(i + 4).Value = m_dblAxis(i)
            Next i
            objComponent.Variable(7).Value = m_dblAngle
        End Sub

        ' Moves the shape by an offset in its parent's frame.
        Public Sub Shift(ByVal dblX As Double, ByVal dblY As Double, ByVal dblZ As Double, ByVal bLocal As Boolean)
            GetPositionFromShape(Shape)
            m_dblPosition(0) += dblX
            m_dblPosition(1) += dblY
            m_dblPosition(2) += dblZ
            SetShapePosition()
        End Sub

        ''' <summary>
        ''' Turns the shape about its own origin by dblAngle radians around the X (1), Y (2) or Z (3)
        ''' axis, after the rotation it has: the two are composed as unit quaternions.
        ''' </summary>
        Public Sub Rotate(ByVal intAxis As Integer, ByVal dblAngle As Double)
            GetPositionFromShape(Shape)
            Dim dblSin1 As Double = Math.Sin(m_dblAngle / 2)
            Dim w1 As Double = Math.Cos(m_dblAngle / 2)
            Dim v1() As Double = {m_dblAxis(0) * dblSin1, m_dblAxis(1) * dblSin1, m_dblAxis(2) * dblSin1}
            Dim w2 As Double = Math.Cos(dblAngle / 2)
            Dim v2(2) As Double
            v2(intAxis - 1) = Math.Sin(dblAngle / 2)

            Dim w As Double = w2 * w1 - (v2(0) * v1(0) + v2(1) * v1(1) + v2(2) * v1(2))
            Dim v() As Double = {w2 * v1(0) + w1 * v2(0) + v2(1) * v1(2) - v2(2) * v1(1), _
                                 w2 * v1(1) + w1 * v2(1) + v2(2) * v1(0) - v2(0) * v1(2), _
                                 w2 * v1(2) + w1 * v2(2) + v2(0) * v1(1) - v2(1) * v1(0)}
            Dim dblSin As Double = Math.Sqrt(v(0) * v(0) + v(1) * v(1) + v(2) * v(2))
            If dblSin < 0.000000001 Then
                m_dblAxis = New Double() {0, 0, 1}
                m_dblAngle = 0
            Else
                m_dblAxis = New Double() {v(0) / dblSin, v(1) / dblSin, v(2) / dblSin}
                m_dblAngle = 2 * Math.Atan2(dblSin, w)
            End If
            SetShapePosition()
        End Sub
    End Class

    ' Remembers where each dialog was last closed, for as long as the host runs.
    Public Class DialogUtils
        Public Enum ICToolDialogs
            DLG_BEAM = 1
        End Enum

        Private Shared ReadOnly s_positions As New Dictionary(Of ICToolDialogs, Point)

        Public Sub GetStartPosition(ByVal intDialog As ICToolDialogs, ByRef Left As Integer, ByRef Top As Integer)
            Dim objPosition As Point
            If Not s_positions.TryGetValue(intDialog, objPosition) Then
                ' A first opening is placed near the top left of the working area.
                objPosition = Screen.PrimaryScreen.WorkingArea.Location + New Size(100, 100)
            End If
            Left = objPosition.X
            Top = objPosition.Y
        End Sub

        Public Sub SetStartPosition(ByVal intDialog As ICToolDialogs, ByVal Left As Integer, ByVal Top As Integer)
            s_positions(intDialog) = New Point(Left, Top)
        End Sub
    End Class

End Namespace
