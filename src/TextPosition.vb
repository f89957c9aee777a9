Option Explicit On
Imports ICAOStandard.BeamStandards
''' <summary>
''' Holds one label's beam type, dimension and value. It maps each type and dimension pair to a
''' fixed label position on that type's diagram and draws the value there.
''' </summary>
Friend Class TextPosition
    Dim m_lngBeamType As ICAOStandard.BeamStandards.BeamTypes
    Dim m_lngBeamDimension As BeamDimensionTypes
    Dim m_dblValue As Double
    Dim m_hDC As Integer
    '-----------------------------------------------------
    ' Initialize all variables
    '-----------------------------------------------------
    Public Sub New()
        ' AspectRatio has no Length case in XPos or YPos. Until BeamDimensionType is set, both
        ' positions are therefore 0 and DrawText draws at the top-left corner.
        m_lngBeamType = BeamTypes.AspectRatio
        m_lngBeamDimension = BeamDimensionTypes.Length
        m_dblValue = 0#
    End Sub
    '-----------------------------------------------------
    ' Beam property 
    '-----------------------------------------------------
    Public Property BeamType() As BeamTypes
        Get
            BeamType = m_lngBeamType
        End Get
        Set(value As BeamTypes)
            m_lngBeamType = value
        End Set
    End Property
    '-----------------------------------------------------
    ' Value property 
    '-----------------------------------------------------
    Public Property Value() As Double
        Get
            Value = m_dblValue
        End Get
        Set(value As Double)
            m_dblValue = value
        End Set
    End Property
    '-----------------------------------------------------
    ' Handle of a device context property 
    '-----------------------------------------------------
    Public Property hDC() As Integer
        Get
            hDC = m_hDC
        End Get
        Set(value As Integer)
            m_hDC = value
        End Set
    End Property
    ''' <summary>
    ''' Together with BeamType, this selects the entry in the XPos and YPos tables. It is read each
    ''' time those properties are evaluated, so a change takes effect on the next DrawText.
    ''' </summary>
    Public Property BeamDimensionType() As ICAOStandard.BeamStandards.BeamDimensionTypes
        Get
            BeamDimensionType = m_lngBeamDimension
        End Get
        Set(value As BeamDimensionTypes)
            m_lngBeamDimension = value
        End Set
    End Property
    'Get the X coordinate for a text
    Public ReadOnly Property XPos() As Integer
        Get
            ' An unmatched type or dimension falls through every Case and returns the Integer
            ' default 0, so the label lands on the left edge without any error. Any pair added
            ' here needs a matching entry in YPos, or it gets a real X with Y = 0.
            Select Case m_lngBeamType

                Case Is = BeamTypes.AspectRatio
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            XPos = 0
                        Case Is = BeamDimensionTypes.Azimuth
                            XPos = 100
                        Case Is = BeamDimensionTypes.Height
                            XPos = 61
                        Case Is = BeamDimensionTypes.Slope
                            XPos = 37

                    End Select

                ' This is the AspectRatio table plus a Width label at (37, 108), which shares its
                ' X with Slope.
                Case Is = BeamTypes.CoincidenceAngle

                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            XPos = 0
                        Case Is = BeamDimensionTypes.Azimuth
                            XPos = 100
                        Case Is = BeamDimensionTypes.Height
                            XPos = 61
                        Case Is = BeamDimensionTypes.Slope
                            XPos = 37
                        Case Is = BeamDimensionTypes.Width
                            XPos = 37

                    End Select

                ' These values are identical to AspectRatio, so changing one table does not update
                ' the other.
                Case Is = BeamTypes.Curve
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            XPos = 0
                        Case Is = BeamDimensionTypes.Azimuth
                            XPos = 100
                        Case Is = BeamDimensionTypes.Height
                            XPos = 61
                        Case Is = BeamDimensionTypes.Slope
                            XPos = 37

                    End Select

                Case Is = BeamTypes.DistanceTwoPoints
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            XPos = 86
                        Case Is = BeamDimensionTypes.Azimuth
                            XPos = 58
                        Case Is = BeamDimensionTypes.Height
                            XPos = 34
                        Case Is = BeamDimensionTypes.Slope
                            XPos = 37
                        Case Is = BeamDimensionTypes.Width
                            XPos = 37

                    End Select

                ' There is no Width case here, so Width on this type returns X = 0 and Y = 0.
                Case Is = BeamTypes.DistanceTwoSections
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            XPos = 97
                        Case Is = BeamDimensionTypes.Azimuth
                            XPos = 0
                        Case Is = BeamDimensionTypes.Height
                            XPos = 44
                        Case Is = BeamDimensionTypes.Slope
                            XPos = 81
                        Case Is = BeamDimensionTypes.cotan
                            XPos = 44
                        Case Is = BeamDimensionTypes.Optical
                            XPos = 68
                        Case Is = BeamDimensionTypes.Beta
                            XPos = 16
                        Case Is = BeamDimensionTypes.Westing
                            XPos = 30
                        Case Is = BeamDimensionTypes.Direct
                            XPos = 27

                    End Select
                ' This table matches DistanceTwoSections except for the extra Width entry at (0,
                ' 111). DistanceYProjectLine repeats it and differs only in the Height X, which is
                ' 72 instead of 44.
                Case Is = BeamTypes.DistanceXProjectLine
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            XPos = 97
                        Case Is = BeamDimensionTypes.Azimuth
                            XPos = 0
                        Case Is = BeamDimensionTypes.Height
                            XPos = 44
                        Case Is = BeamDimensionTypes.Slope
                            XPos = 81
                        Case Is = BeamDimensionTypes.Width
                            XPos = 0
                        Case Is = BeamDimensionTypes.cotan
                            XPos = 44
                        Case Is = BeamDimensionTypes.Optical
                            XPos = 68
                        Case Is = BeamDimensionTypes.Beta
                            XPos = 16
                        Case Is = BeamDimensionTypes.Westing
                            XPos = 30
                        Case Is = BeamDimensionTypes.Direct
                            XPos = 27

                    End Select
                Case Is = BeamTypes.DistanceYProjectLine
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            XPos = 97
                        Case Is = BeamDimensionTypes.Azimuth
                            XPos = 0
                        Case Is = BeamDimensionTypes.Height
                            XPos = 72
                        Case Is = BeamDimensionTypes.Slope
                            XPos = 81
                        Case Is = BeamDimensionTypes.Width
                            XPos = 0
                        Case Is = BeamDimensionTypes.cotan
                            XPos = 44
                        Case Is = BeamDimensionTypes.Optical
                            XPos = 68
                        Case Is = BeamDimensionTypes.Beta
                            XPos = 16
                        Case Is = BeamDimensionTypes.Westing
                            XPos = 30
                        Case Is = BeamDimensionTypes.Direct
                            XPos = 27

                    End Select

                Case Is = BeamTypes.LengthArc
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            XPos = 96
                        Case Is = BeamDimensionTypes.Azimuth
                            XPos = 3
                        Case Is = BeamDimensionTypes.Height
                            XPos = 62
                        Case Is = BeamDimensionTypes.Slope
                            XPos = 70
                        Case Is = BeamDimensionTypes.Width
                            XPos = 70
                        Case Is = BeamDimensionTypes.cotan
                            XPos = 13
                        Case Is = BeamDimensionTypes.Optical
                            XPos = 17
                        Case Is = BeamDimensionTypes.Beta
                            XPos = 2
                    End Select
                Case Is = BeamTypes.Parallelogram
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            XPos = 96
                        Case Is = BeamDimensionTypes.Azimuth
                            XPos = 33
                        Case Is = BeamDimensionTypes.Height
                            XPos = 10
                        Case Is = BeamDimensionTypes.Slope
                            XPos = 15
                        Case Is = BeamDimensionTypes.Width
                            XPos = 103
                        Case Is = BeamDimensionTypes.cotan
                            XPos = 15
                        Case Is = BeamDimensionTypes.Optical
                            XPos = 37
                        Case Is = BeamDimensionTypes.Beta
                            XPos = 25
                        Case Is = BeamDimensionTypes.Direct
                            XPos = 40
                    End Select
                ' Spline and Polyline share their Partial and Azimuth positions with AspectRatio
                ' but place Height and Slope near the top of the diagram, with Y from 6 to 36.
                ' Polyline adds Width at (82, 35).
                Case Is = BeamTypes.Spline
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            XPos = 0
                        Case Is = BeamDimensionTypes.Azimuth
                            XPos = 100
                        Case Is = BeamDimensionTypes.Height
                            XPos = 61
                        Case Is = BeamDimensionTypes.Slope
                            XPos = 30
                    End Select
                Case Is = BeamTypes.Polyline
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            XPos = 0
                        Case Is = BeamDimensionTypes.Azimuth
                            XPos = 100
                        Case Is = BeamDimensionTypes.Height
                            XPos = 61
                        Case Is = BeamDimensionTypes.Slope
                            XPos = 30
                        Case Is = BeamDimensionTypes.Width
                            XPos = 82
                    End Select
                ' Only cotan, Optical and Beta are placed for this and the following shape types.
                ' Other dimensions fall through to 0.
                Case Is = BeamTypes.Reference
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            ' A negative X is deliberate here, since DrawString accepts it, and it
                            ' starts the label just left of the drawing's origin. The same applies
                            ' to TwoPoints and Triangle below, which use -2.
                            XPos = -1
                        Case Is = BeamDimensionTypes.Optical
                            XPos = 55
                        Case Is = BeamDimensionTypes.Beta
                            XPos = 60
                    End Select
                Case Is = BeamTypes.Sector
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            XPos = 4
                        Case Is = BeamDimensionTypes.Optical
                            XPos = 25
                        Case Is = BeamDimensionTypes.Beta
                            XPos = 102

                    End Select
                Case Is = BeamTypes.SectorPoint
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            XPos = 4
                        Case Is = BeamDimensionTypes.Optical
                            XPos = 25
                        Case Is = BeamDimensionTypes.Beta
                            XPos = 102

                    End Select
                Case Is = BeamTypes.SegmentArc
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            XPos = 18
                        Case Is = BeamDimensionTypes.Optical
                            XPos = 25
                        Case Is = BeamDimensionTypes.Beta
                            XPos = 102

                    End Select
                Case Is = BeamTypes.SegmentCircle
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            XPos = 49
                        Case Is = BeamDimensionTypes.Optical
                            XPos = 49
                        Case Is = BeamDimensionTypes.Beta
                            XPos = 77

                    End Select
                Case Is = BeamTypes.TwoPoints
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            XPos = -2
                        Case Is = BeamDimensionTypes.Optical
                            XPos = 63
                        Case Is = BeamDimensionTypes.Beta
                            XPos = 70

                    End Select
                Case Is = BeamTypes.Triangle

                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            XPos = -2
                        Case Is = BeamDimensionTypes.Optical
                            XPos = 52
                        Case Is = BeamDimensionTypes.Beta
                            XPos = 70

                    End Select

            End Select
        End Get
    End Property
    'Get the Y coordinate for text

    Public ReadOnly Property YPos() As Integer
        Get
            ' This must mirror XPos case for case. An unmatched pair returns 0, which puts the
            ' label on the top edge.
            Select Case m_lngBeamType

                Case Is = BeamTypes.AspectRatio
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            YPos = 71
                        Case Is = BeamDimensionTypes.Azimuth
                            YPos = 88
                        Case Is = BeamDimensionTypes.Height
                            YPos = 136
                        Case Is = BeamDimensionTypes.Slope
                            YPos = 2

                    End Select

                Case Is = BeamTypes.CoincidenceAngle

                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            YPos = 71
                        Case Is = BeamDimensionTypes.Azimuth
                            YPos = 88
                        Case Is = BeamDimensionTypes.Height
                            YPos = 136
                        Case Is = BeamDimensionTypes.Slope
                            YPos = 2
                        Case Is = BeamDimensionTypes.Width
                            YPos = 108

                    End Select
                Case Is = BeamTypes.Curve
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            YPos = 71
                        Case Is = BeamDimensionTypes.Azimuth
                            YPos = 88
                        Case Is = BeamDimensionTypes.Height
                            YPos = 136
                        Case Is = BeamDimensionTypes.Slope
                            YPos = 2

                    End Select

                Case Is = BeamTypes.DistanceTwoPoints
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            YPos = 71
                        Case Is = BeamDimensionTypes.Azimuth
                            YPos = 88
                        Case Is = BeamDimensionTypes.Height
                            YPos = 143
                        Case Is = BeamDimensionTypes.Slope
                            YPos = 2
                        Case Is = BeamDimensionTypes.Width
                            YPos = 108

                    End Select

                Case Is = BeamTypes.DistanceTwoSections
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            YPos = 83
                        Case Is = BeamDimensionTypes.Azimuth
                            YPos = 104
                        Case Is = BeamDimensionTypes.Height
                            YPos = 143
                        Case Is = BeamDimensionTypes.Slope
                            YPos = 107
                        Case Is = BeamDimensionTypes.cotan
                            YPos = 14
                        Case Is = BeamDimensionTypes.Optical
                            YPos = 3
                        Case Is = BeamDimensionTypes.Beta
                            YPos = 3
                        Case Is = BeamDimensionTypes.Westing
                            YPos = 68
                        Case Is = BeamDimensionTypes.Direct
                            YPos = 83

                    End Select
                Case Is = BeamTypes.DistanceXProjectLine
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            YPos = 83
                        Case Is = BeamDimensionTypes.Azimuth
                            YPos = 97
                        Case Is = BeamDimensionTypes.Height
                            YPos = 143
                        Case Is = BeamDimensionTypes.Slope
                            YPos = 107
                        Case Is = BeamDimensionTypes.Width
                            YPos = 111
                        Case Is = BeamDimensionTypes.cotan
                            YPos = 14
                        Case Is = BeamDimensionTypes.Optical
                            YPos = 3
                        Case Is = BeamDimensionTypes.Beta
                            YPos = 3
                        Case Is = BeamDimensionTypes.Westing
                            YPos = 68
                        Case Is = BeamDimensionTypes.Direct
                            YPos = 83

                    End Select
                Case Is = BeamTypes.DistanceYProjectLine
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            YPos = 83
                        Case Is = BeamDimensionTypes.Azimuth
                            YPos = 97
                        Case Is = BeamDimensionTypes.Height
                            YPos = 143
                        Case Is = BeamDimensionTypes.Slope
                            YPos = 107
                        Case Is = BeamDimensionTypes.Width
                            YPos = 111
                        Case Is = BeamDimensionTypes.cotan
                            YPos = 14
                        Case Is = BeamDimensionTypes.Optical
                            YPos = 3
                        Case Is = BeamDimensionTypes.Beta
                            YPos = 3
                        Case Is = BeamDimensionTypes.Westing
                            YPos = 68
                        Case Is = BeamDimensionTypes.Direct
                            YPos = 83

                    End Select

                Case Is = BeamTypes.LengthArc
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            YPos = 64
                        Case Is = BeamDimensionTypes.Azimuth
                            YPos = 48
                        Case Is = BeamDimensionTypes.Height
                            YPos = 138
                        Case Is = BeamDimensionTypes.Slope
                            YPos = 27
                        Case Is = BeamDimensionTypes.Width
                            YPos = 102
                        Case Is = BeamDimensionTypes.cotan
                            YPos = 79
                        Case Is = BeamDimensionTypes.Optical
                            YPos = 145
                        Case Is = BeamDimensionTypes.Beta
                            YPos = 129
                    End Select
                Case Is = BeamTypes.Parallelogram
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            YPos = 65
                        Case Is = BeamDimensionTypes.Azimuth
                            YPos = 49
                        Case Is = BeamDimensionTypes.Height
                            YPos = 0
                        Case Is = BeamDimensionTypes.Slope
                            YPos = 28
                        Case Is = BeamDimensionTypes.Width
                            YPos = 144
                        Case Is = BeamDimensionTypes.cotan
                            YPos = 69
                        Case Is = BeamDimensionTypes.Optical
                            YPos = 102
                        Case Is = BeamDimensionTypes.Beta
                            YPos = 87
                        Case Is = BeamDimensionTypes.Direct
                            YPos = 137
                    End Select
                Case Is = BeamTypes.Spline
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            YPos = 71
                        Case Is = BeamDimensionTypes.Azimuth
                            YPos = 88
                        Case Is = BeamDimensionTypes.Height
                            YPos = 6
                        Case Is = BeamDimensionTypes.Slope
                            YPos = 36

                    End Select
                Case Is = BeamTypes.Polyline
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.Partial
                            YPos = 71
                        Case Is = BeamDimensionTypes.Azimuth
                            YPos = 88
                        Case Is = BeamDimensionTypes.Height
                            YPos = 6
                        Case Is = BeamDimensionTypes.Slope
                            YPos = 35
                        Case Is = BeamDimensionTypes.Width
                            YPos = 35

                    End Select
                Case Is = BeamTypes.Reference
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            YPos = 71
                        Case Is = BeamDimensionTypes.Optical
                            YPos = 137
                        Case Is = BeamDimensionTypes.Beta
                            YPos = 7
                    End Select
                ' Sector and SectorPoint share X values and differ only in the cotan Y, which is
                ' 77 here and 88 for SectorPoint.
                Case Is = BeamTypes.Sector
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            YPos = 77
                        Case Is = BeamDimensionTypes.Optical
                            YPos = 43
                        Case Is = BeamDimensionTypes.Beta
                            YPos = 71
                    End Select
                Case Is = BeamTypes.SectorPoint
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            YPos = 88
                        Case Is = BeamDimensionTypes.Optical
                            YPos = 43
                        Case Is = BeamDimensionTypes.Beta
                            YPos = 71
                    End Select
                Case Is = BeamTypes.SegmentArc
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            YPos = 92
                        Case Is = BeamDimensionTypes.Optical
                            YPos = 43
                        Case Is = BeamDimensionTypes.Beta
                            YPos = 71
                    End Select
                Case Is = BeamTypes.SegmentCircle
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            YPos = 6
                        Case Is = BeamDimensionTypes.Optical
                            YPos = 73
                        Case Is = BeamDimensionTypes.Beta
                            YPos = 140
                    End Select
                Case Is = BeamTypes.TwoPoints
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            YPos = 71
                        Case Is = BeamDimensionTypes.Optical
                            YPos = 130
                        Case Is = BeamDimensionTypes.Beta
                            YPos = 8

                    End Select
                Case Is = BeamTypes.Triangle
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.cotan
                            YPos = 71
                        Case Is = BeamDimensionTypes.Optical
                            YPos = 130
                        Case Is = BeamDimensionTypes.Beta
                            YPos = 8

                    End Select

            End Select
        End Get
    End Property
    '-----------------------------------------------------
    ' Draw text
    '-----------------------------------------------------
    Public Sub DrawText(ByRef gr As System.Drawing.Graphics, ByRef tb As System.Drawing.SolidBrush, ByRef font As System.Drawing.Font, Optional ByRef iJustify As Object = 0)
        ' strTemp is measured and drawn as is, with no rounding or formatting applied to the
        ' value.
        Dim strTemp As String
        Dim ix As Integer
        Dim mx As Integer
        Dim my As Integer
        Dim size As SizeF
        ' ToString uses the current culture and full precision, so the decimal separator can be a
        ' comma, and a value such as 1/3 yields a long string. Both change the measured width and
        ' the label's extent.
        strTemp = m_dblValue.ToString
        ix = strTemp.Length
        mx = XPos
        my = YPos

        ' The width is measured with the font the text is drawn in, so both justification offsets
        ' below follow that font's metrics.
        size = gr.MeasureString(strTemp, font)
        ' iJustify is an Object compared late-bound. 1 centres the text and 2 right-aligns it. 0,
        ' the default, and any other value leave it left-aligned with its left edge at XPos.
        If iJustify = 1 Then
            'центрируем текст
            mx = CInt(mx + (36 - size.Width) / 2)
        ElseIf iJustify = 2 Then
            ' This right-aligns the text against an edge 42 units right of XPos. For example, a
            ' width of 30 gives mx + 12. Text wider than 42 gets a negative offset and starts left
            ' of XPos.
            mx = CInt(mx + (42 - size.Width))
        End If

        ' The coordinates are interpreted in the Graphics object's current page units. The brush
        ' and font are only read here.
        gr.DrawString(strTemp, font, tb, mx, my)
    End Sub
End Class
