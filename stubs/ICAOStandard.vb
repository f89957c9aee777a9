' Replacement for the ICAOStandard library: the steel shape tables, read from BeamStandards.txt (its
' header says what each column means). Only the members the add-on calls.
Imports System.Collections.Generic

Namespace ICAOStandard

    Public Class BeamStandards

        ' One value per family, as the dialog numbers them; each file of the add-on spells them its
        ' own way.
        Public Enum BeamTypes
            eyeW = 1 : WMShapes = 1 : icW_M_HP_Shapes = 1 : AspectRatio = 1
            eyeS = 2 : SShapes = 2 : icS_Shapes = 2 : CoincidenceAngle = 2
            eyeHP = 3 : HPShapes = 3 : icHP_Shapes = 3 : Curve = 3
            eyeChannel = 4 : Channels = 4 : icChannels = 4 : DistanceTwoPoints = 4
            eyeComboWShape = 5 : W_M_SComboShapes = 5 : icComboWShapesAndChannels = 5 : DistanceTwoSections = 5
            eyeComboSShape = 6 : S_SComboShapes = 6 : icComboSShapesAndChannels = 6 : DistanceXProjectLine = 6
            eyeComboTwoChannels = 7 : TwoChannelsComboShapes = 7 : icTwoChannels = 7 : DistanceYProjectLine = 7
            eyeComboChannelAngleL = 8 : AngleChannelComboLongLeg = 8 : icComboAngleChannelLong = 8 : LengthArc = 8
            eyeComboChannelAngleS = 9 : AngleChannelComboShortLeg = 9 : icComboAngleChannelShort = 9 : Parallelogram = 9
            eyeWT = 10 : WMTees = 10 : icW_M_HP_StructuralTees = 10 : Spline = 10
            eyeST = 11 : STees = 11 : icStructuralTees = 11 : Polyline = 11
            eyeL = 12 : Angles = 12 : icAngles = 12 : Reference = 12
            eyeDoubleLEqual = 13 : DoubleAnglesEqualLegsComboShapes = 13 : icDoubleAnglesEqual = 13 : Sector = 13
            eyeDoubleLLongLeg = 14 : DoubleAnglesLongLegsComboShapes = 14 : icDoubleAnglesLong = 14 : SectorPoint = 14
            eyeDoubleLShortLeg = 15 : DoubleAnglesShortLegsComboShapes = 15 : icDoubleAnglesShort = 15 : SegmentArc = 15
            eyePipe = 16 : Pipe = 16 : icPipe = 16 : SegmentCircle = 16
            eyeSquareTubing = 17 : SquareTube = 17 : icSquareStructuralTubing = 17 : TwoPoints = 17
            eyeRectangularTubing = 18 : RectangularTube = 18 : icRectangularStructuralTubing = 18 : Triangle = 18
        End Enum

        ' The columns of BeamStandards.txt; eyeR and eyeR2 are the fillet radii the builders need.
        Public Enum BeamDimensionTypes
            eyeH1 = 1 : [Partial] = 1
            eyeH2 = 2 : Azimuth = 2
            eyeB = 3 : Height = 3
            eyeT2 = 4 : Slope = 4
            eyeT3 = 5 : Width = 5
            eyeX = 6 : cotan = 6
            eyeY = 7 : Optical = 7
            eyeT1 = 8 : Beta = 8
            eyeX2 = 9 : Westing = 9
            eyeLineB = 10 : Direct = 10
            Length = 11
            eyeR = 12
            eyeR2 = 13
        End Enum

        Private Class Entry
            Public BeamType As BeamTypes
            Public ShapeType As Short
            Public Designation As String
            Public Dimensions As New Dictionary(Of BeamDimensionTypes, Double)
        End Class

        Private Shared s_entries As List(Of Entry)
        Private m_table As New List(Of Entry)
        Private m_selected As Entry

        Public BeamType As BeamTypes
        Public ShapeType As Short

        Public Sub New()
            If s_entries Is Nothing Then s_entries = ReadEntries()
        End Sub

        ' Rows are "type;subtype;designation;value;value..." under a line naming the value columns.
        Private Shared Function ReadEntries() As List(Of Entry)
            Dim objEntries As New List(Of Entry)
            Dim strColumns() As String = Nothing
            Dim strLine As String
            Using objReader As New System.IO.StreamReader(GetType(BeamStandards).Assembly.GetManifestResourceStream("BeamStandards.txt"))
                Do
                    strLine = objReader.ReadLine()
                    If strLine Is Nothing Then Exit Do
                    If strLine.Trim() = "" OrElse strLine.StartsWith("#") Then Continue Do
                    Dim strCells() As String = strLine.Split(";"c)
                    If strColumns Is Nothing Then
                        strColumns = strCells
                        Continue Do
                    End If
                    Dim objEntry As New Entry With {.BeamType = CType(CInt(strCells(0)), BeamTypes), .ShapeType = CShort(strCells(1)), .Designation = strCells(2)}
                    Dim i As Integer
                    For i = 3 To strCells.Length - 1
                        If strCells(i).Trim() <> "" Then
                            objEntry.Dimensions([Enum].Parse(GetType(BeamDimensionTypes), strColumns(i).Trim())) = Val(strCells(i))
                        End If
                    Next i
                    objEntries.Add(objEntry)
                Loop
            End Using
            Return objEntries
        End Function

        ' Loads the designations of the current family and subtype.
        Public Sub SetDimensionsTable()
            m_table = s_entries.FindAll(Function(e) e.BeamType = BeamType AndAlso e.ShapeType = ShapeType)
            m_selected = Nothing
        End Sub

        Public ReadOnly Property Designations() As Integer
            Get
                Return m_table.Count
            End Get
        End Property

        Public ReadOnly Property Designation(ByVal Index As Integer) As String
            Get
                Return m_table(Index - 1).Designation
            End Get
        End Property

        ' Setting it selects the designation with that text; an unknown text selects none.
        Public Property DesignationString() As String
            Get
                Return If(m_selected Is Nothing, "", m_selected.Designation)
            End Get
            Set(ByVal NewValue As String)
                m_selected = m_table.Find(Function(e) e.Designation = NewValue)
            End Set
        End Property

        ' The selected designation's value in inches, 0 where the table has none.
        Public Function GetDimension(ByVal intDimension As BeamDimensionTypes) As Double
            Dim dblValue As Double
            If m_selected IsNot Nothing Then m_selected.Dimensions.TryGetValue(intDimension, dblValue)
            Return dblValue
        End Function
    End Class

End Namespace
