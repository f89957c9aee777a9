' Stand-in for the CAD host: its interop enums and a plain scene of application, page, shapes,
' components and profiles that the add-on reaches late bound. It is not a CAD system: it keeps what
' the add-on writes and hands it back, and it computes no geometry.
Imports System.Collections.Generic

Namespace IronCADCOMInterop

    Public Enum EyeShapeTypes
        eyeShapeBuilt = 1
        ' The element shapes of a beam are the shapes the length edit calls layout shapes.
        eyeShapeRevolve = 2
        eyeShapeLayout = eyeShapeRevolve
        eyeShapePart = 3
    End Enum

    Public Enum EyeShapeComponentTypes
        eyeShapeComponentTypePositionAndAnchor = 4
        eyeShapeComponentTypeSolid = 10
        ' The solid's sweep length is what the length edit calls custom variable 1.
        eyeCustomPropertyComponent = eyeShapeComponentTypeSolid
        eyeShapeComponentTypeProfile = 11
        eyeShapeComponentTypeProfileContour = 12
        eyeShapeComponentTypeBehavior = 13
        eyeShapeComponentTypeAddOn = 14
        eyeShapeComponentTypeDynamicObject = 34
    End Enum

    Public Enum EyeSolidComponentVariables
        eyeSolidComponentVariableSweepLength = 1
        eyeCustomVariable1 = eyeSolidComponentVariableSweepLength
    End Enum

    Public Enum EyeBehaviorComponentVariables
        eyeBehaviorComponentVariablePLMBehavior = 1
    End Enum

    Public Enum EyeAddOnComponentVariables
        eyeAddOnComponentVariableClassID = 1
    End Enum

    ' Position (1 to 3), rotation axis (4 to 6) and rotation angle (7) of a shape.
    Public Enum EyePositionAndAnchorComponentVariables
        eyePositionX = 1
        eyePositionY = 2
        eyePositionZ = 3
        eyeRotationAxisX = 4
        eyeRotationAxisY = 5
        eyeRotationAxisZ = 6
        eyeRotationAngle = 7
    End Enum

    Public Class EyeApplication
        Public ActivePage As EyePage
        ' Decimals shown in the host's dialogs.
        Public DialogPrecision As Integer = 4

        Public Sub New()
            ActivePage = New EyePage(Me)
        End Sub
    End Class

    Public Class EyePage
        Public ReadOnly Application As EyeApplication

        Public Sub New(ByVal objApplication As EyeApplication)
            Application = objApplication
        End Sub

        ' The stand-in has no view to redraw.
        Public Sub Update()
        End Sub
    End Class

    ''' <summary>
    ''' A 1-based list whose Add makes a new item, as the host's collections do.
    ''' </summary>
    Public Class EyeList(Of T)
        Private ReadOnly m_items As New List(Of T)
        Private ReadOnly m_make As Func(Of T)

        Public Sub New(ByVal make As Func(Of T))
            m_make = make
        End Sub

        Public Function Add() As T
            Dim item As T = m_make()
            m_items.Add(item)
            Return item
        End Function

        Public Function Item(ByVal index As Integer) As T
            Return m_items(index - 1)
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return m_items.Count
            End Get
        End Property
    End Class

    Public Class EyeShape
        Public Name As String = ""
        Public ReadOnly ShapeType As EyeShapeTypes
        Public Parent As EyeShape
        Public ReadOnly Application As EyeApplication
        ' The shapes this one is built from, in the order they were added.
        Public ReadOnly History As New List(Of EyeShape)
        Private ReadOnly m_components As New Dictionary(Of EyeShapeComponentTypes, EyeList(Of EyeComponent))

        Public Sub New(ByVal objApplication As EyeApplication, ByVal intType As EyeShapeTypes, ByVal objParent As EyeShape)
            Application = objApplication
            ShapeType = intType
            Parent = objParent
        End Sub

        Public Function Components(ByVal intType As EyeShapeComponentTypes) As EyeList(Of EyeComponent)
            If Not m_components.ContainsKey(intType) Then
                m_components(intType) = New EyeList(Of EyeComponent)(Function() New EyeComponent(Me))
            End If
            Return m_components(intType)
        End Function

        Public Function ComponentTypes() As ICollection(Of EyeShapeComponentTypes)
            Return m_components.Keys
        End Function

        ' Shapes of one type, or all shapes when no type is given.
        Public Function Shapes(Optional ByVal intType As EyeShapeTypes = 0) As EyeShapes
            Return New EyeShapes(Me, intType)
        End Function

        ' The stand-in keeps no geometry to regenerate or measure.
        Public Sub Update()
        End Sub

        Public Sub ResetSizeBox()
        End Sub

        ''' <summary>
        ''' Evaluates "ShapeN\Sizebox\Height": the extrusion length of the N-th shape of this one's
        ''' history, in feet (sweep lengths are held in metres).
        ''' </summary>
        Public Function Evaluate(ByVal strExpression As String) As Double
            Dim objMatch = System.Text.RegularExpressions.Regex.Match(strExpression, "^Shape(\d+)\\Sizebox\\Height$")
            If Not objMatch.Success Then
                Throw New ArgumentException("Unknown expression: " & strExpression)
            End If
            Dim objElement As EyeShape = History(CInt(objMatch.Groups(1).Value) - 1)
            Dim objSolid = objElement.Components(EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Item(1)
            Return CDbl(objSolid.Variable(EyeSolidComponentVariables.eyeSolidComponentVariableSweepLength).Value) / 0.3048
        End Function
    End Class

    Public Class EyeShapes
        Private ReadOnly m_owner As EyeShape
        Private ReadOnly m_type As EyeShapeTypes

        Public Sub New(ByVal objOwner As EyeShape, ByVal intType As EyeShapeTypes)
            m_owner = objOwner
            m_type = intType
        End Sub

        Private Function Matching() As List(Of EyeShape)
            Return m_owner.History.FindAll(Function(s) m_type = 0 OrElse s.ShapeType = m_type)
        End Function

        Public Function Add() As EyeShape
            Dim objShape As New EyeShape(m_owner.Application, m_type, m_owner)
            m_owner.History.Add(objShape)
            Return objShape
        End Function

        Public Sub Remove(ByVal objShape As EyeShape)
            m_owner.History.Remove(objShape)
            objShape.Parent = Nothing
        End Sub

        Public Function Item(ByVal index As Integer) As EyeShape
            Return Matching()(index - 1)
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return Matching().Count
            End Get
        End Property
    End Class

    Public Class EyeComponent
        Public ReadOnly Owner As EyeShape
        Public ReadOnly Variables As New SortedDictionary(Of String, EyeVariable)
        Private m_profile As EyeProfile

        Public Sub New(ByVal objOwner As EyeShape)
            Owner = objOwner
        End Sub

        ' Variables are keyed by their number, and by a slot within it where one is given.
        Public Function Variable(ByVal intId As Integer, Optional ByVal intSlot As Short = -1) As EyeVariable
            Dim strKey As String = If(intSlot < 0, CStr(intId), intId & "." & intSlot)
            If Not Variables.ContainsKey(strKey) Then
                Variables(strKey) = New EyeVariable(Owner)
            End If
            Return Variables(strKey)
        End Function

        Public ReadOnly Property Profile() As EyeProfile
            Get
                If m_profile Is Nothing Then m_profile = New EyeProfile
                Return m_profile
            End Get
        End Property

    End Class

    Public Class EyeVariable
        Private ReadOnly m_owner As EyeShape
        Private m_value As Object
        ' An expression, where one is set, gives the value.
        Public Expression As String

        Public Sub New(ByVal objOwner As EyeShape)
            m_owner = objOwner
        End Sub

        Public Property Value() As Object
            Get
                If Not String.IsNullOrEmpty(Expression) Then Return m_owner.Evaluate(Expression)
                Return m_value
            End Get
            Set(ByVal NewValue As Object)
                m_value = NewValue
                Expression = Nothing
            End Set
        End Property
    End Class

    Public Class EyeProfile
        Public ReadOnly Contours As New EyeList(Of EyeProfileContour)(Function() New EyeProfileContour)

        Public Function Components(ByVal intType As EyeShapeComponentTypes) As EyeList(Of EyeProfileContour)
            Return Contours
        End Function
    End Class

    ''' <summary>
    ''' Records a contour as it is drawn: its points (the start point, then each line's end), its
    ''' fillets as (corner number, radius) and its circles as (centre x, centre y, radius).
    ''' </summary>
    Public Class EyeProfileContour
        Public ReadOnly Points As New List(Of Double())
        Public ReadOnly Fillets As New List(Of Double())
        Public ReadOnly Circles As New List(Of Double())

        Public Sub SetStartPoint(ByVal x As Double, ByVal y As Double)
            Points.Clear()
            Points.Add({x, y})
        End Sub

        Public Sub AddLineTo(ByVal x As Double, ByVal y As Double)
            Points.Add({x, y})
        End Sub

        Public Sub AddFilletAt(ByVal intCorner As Integer, ByVal dblRadius As Double)
            Fillets.Add({intCorner, dblRadius})
        End Sub

        Public Sub AddEllipse(ByVal x As Double, ByVal y As Double, ByVal dblRadius As Double)
            Circles.Add({x, y, dblRadius})
        End Sub
    End Class

End Namespace
