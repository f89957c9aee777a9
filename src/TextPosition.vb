Option Explicit On
Imports ICAOStandard.BeamStandards
''' <summary>
''' Holds one label's beam type, dimension and value. It maps each type and dimension pair to a
''' fixed label position on that type's diagram and draws the value there.
''' </summary>
Friend Class TextPosition
    ''' <summary>
    ''' Chooses which outer Case of XPos and YPos applies. The setter stores it exactly as given. A
    ''' type that no Case names is kept and later resolves to position (0, 0).
    ''' </summary>
    Dim m_lngBeamType As ICAOStandard.BeamStandards.BeamTypes
    ''' <summary>
    ''' Chooses the entry inside the selected type's table. Each type accepts its own set of
    ''' dimensions. For example, eyeL places only X, Y and T1, so H1 on eyeL resolves to (0, 0).
    ''' </summary>
    Dim m_lngBeamDimension As BeamDimensionTypes
    ''' <summary>
    ''' This is the only data DrawText turns into text. The class stores it as given, including
    ''' negative and fractional values.
    ''' </summary>
    Dim m_dblValue As Double
    ''' <summary>
    ''' Set and returned by the hDC property. DrawText draws through the Graphics argument it
    ''' receives.
    ''' </summary>
    Dim m_hDC As Integer
    '-----------------------------------------------------
    ' Initialize all variables
    '-----------------------------------------------------
    Public Sub New()
        ' eyeW has no Length case in XPos or YPos. Until BeamDimensionType is set, both
        ' positions are therefore 0 and DrawText draws at the top-left corner.
        m_lngBeamType = BeamTypes.eyeW
        ' No table in XPos or YPos has a Length case, so the starting position is (0, 0) for every
        ' type, not only eyeW.
        m_lngBeamDimension = BeamDimensionTypes.Length
        ' With these defaults, an instance used before any setter runs still draws a label, the
        ' text for zero, instead of failing.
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
            ' Setting the type does not reset the dimension. A dimension kept from the previous
            ' type is looked up in the new type's table and may fall through to 0.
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
            ' The new value shows only on the next DrawText call, because nothing is redrawn when
            ' it changes.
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

                ' eyeW places four labels. Paired with the same case in YPos, they land at H1 (0,
                ' 71), H2 (100, 88), B (61, 136) and T2 (37, 2).
                Case Is = BeamTypes.eyeW
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            XPos = 0
                        Case Is = BeamDimensionTypes.eyeH2
                            XPos = 100
                        Case Is = BeamDimensionTypes.eyeB
                            XPos = 61
                        Case Is = BeamDimensionTypes.eyeT2
                            XPos = 37

                    End Select

                ' This is the eyeW table plus a T3 label at (37, 108), which shares its X with T2.
                Case Is = BeamTypes.eyeS

                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            XPos = 0
                        Case Is = BeamDimensionTypes.eyeH2
                            XPos = 100
                        Case Is = BeamDimensionTypes.eyeB
                            XPos = 61
                        Case Is = BeamDimensionTypes.eyeT2
                            XPos = 37
                        Case Is = BeamDimensionTypes.eyeT3
                            XPos = 37

                    End Select

                ' These values are identical to eyeW, so changing one table does not update
                ' the other.
                Case Is = BeamTypes.eyeHP
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            XPos = 0
                        Case Is = BeamDimensionTypes.eyeH2
                            XPos = 100
                        Case Is = BeamDimensionTypes.eyeB
                            XPos = 61
                        Case Is = BeamDimensionTypes.eyeT2
                            XPos = 37

                    End Select

                ' eyeChannel moves H1 to X = 86, H2 to 58 and B to 34, while T2 and T3 keep X =
                ' 37. With YPos this gives H1 at (86, 71) and B at (34, 143).
                Case Is = BeamTypes.eyeChannel
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            XPos = 86
                        Case Is = BeamDimensionTypes.eyeH2
                            XPos = 58
                        Case Is = BeamDimensionTypes.eyeB
                            XPos = 34
                        Case Is = BeamDimensionTypes.eyeT2
                            XPos = 37
                        ' As in eyeS, T3 sits at (37, 108), directly below T2 at (37, 2).
                        Case Is = BeamDimensionTypes.eyeT3
                            XPos = 37

                    End Select

                ' There is no T3 case here, so T3 on this type returns X = 0 and Y = 0.
                Case Is = BeamTypes.eyeComboWShape
                    ' The combo tables add X, Y, T1, X2 and LineB labels, which eyeW through
                    ' eyeChannel do not place at all.
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            XPos = 97
                        Case Is = BeamDimensionTypes.eyeH2
                            XPos = 0
                        Case Is = BeamDimensionTypes.eyeB
                            XPos = 44
                        Case Is = BeamDimensionTypes.eyeT2
                            XPos = 81
                        Case Is = BeamDimensionTypes.eyeX
                            XPos = 44
                        Case Is = BeamDimensionTypes.eyeY
                            XPos = 68
                        Case Is = BeamDimensionTypes.eyeT1
                            XPos = 16
                        ' X2 at (30, 68) is the same in eyeComboWShape, eyeComboSShape and
                        ' eyeComboTwoChannels.
                        Case Is = BeamDimensionTypes.eyeX2
                            XPos = 30
                        ' LineB at (27, 83) is on the same row as H1 at (97, 83) in all three of
                        ' these combo tables.
                        Case Is = BeamDimensionTypes.eyeLineB
                            XPos = 27

                    End Select
                ' This table matches eyeComboWShape except for the extra T3 entry at (0, 111).
                ' eyeComboTwoChannels repeats it and differs only in the B X, which is 72 instead
                ' of 44.
                Case Is = BeamTypes.eyeComboSShape
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            XPos = 97
                        Case Is = BeamDimensionTypes.eyeH2
                            XPos = 0
                        Case Is = BeamDimensionTypes.eyeB
                            XPos = 44
                        Case Is = BeamDimensionTypes.eyeT2
                            XPos = 81
                        Case Is = BeamDimensionTypes.eyeT3
                            XPos = 0
                        Case Is = BeamDimensionTypes.eyeX
                            XPos = 44
                        Case Is = BeamDimensionTypes.eyeY
                            XPos = 68
                        Case Is = BeamDimensionTypes.eyeT1
                            XPos = 16
                        Case Is = BeamDimensionTypes.eyeX2
                            XPos = 30
                        Case Is = BeamDimensionTypes.eyeLineB
                            XPos = 27

                    End Select
                Case Is = BeamTypes.eyeComboTwoChannels
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            XPos = 97
                        Case Is = BeamDimensionTypes.eyeH2
                            XPos = 0
                        Case Is = BeamDimensionTypes.eyeB
                            XPos = 72
                        Case Is = BeamDimensionTypes.eyeT2
                            XPos = 81
                        Case Is = BeamDimensionTypes.eyeT3
                            XPos = 0
                        Case Is = BeamDimensionTypes.eyeX
                            XPos = 44
                        Case Is = BeamDimensionTypes.eyeY
                            XPos = 68
                        Case Is = BeamDimensionTypes.eyeT1
                            XPos = 16
                        Case Is = BeamDimensionTypes.eyeX2
                            XPos = 30
                        Case Is = BeamDimensionTypes.eyeLineB
                            XPos = 27

                    End Select

                ' eyeComboChannelAngleL has no X2 or LineB case, so those two dimensions resolve
                ' to (0, 0). T2 and T3 share X = 70 and differ only in Y, 27 against 102.
                Case Is = BeamTypes.eyeComboChannelAngleL
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            XPos = 96
                        Case Is = BeamDimensionTypes.eyeH2
                            XPos = 3
                        Case Is = BeamDimensionTypes.eyeB
                            XPos = 62
                        Case Is = BeamDimensionTypes.eyeT2
                            XPos = 70
                        Case Is = BeamDimensionTypes.eyeT3
                            XPos = 70
                        Case Is = BeamDimensionTypes.eyeX
                            XPos = 13
                        Case Is = BeamDimensionTypes.eyeY
                            XPos = 17
                        Case Is = BeamDimensionTypes.eyeT1
                            XPos = 2
                    End Select
                ' eyeComboChannelAngleS places LineB at (40, 137) but has no X2 case. Its T3 is
                ' far from T2, at (103, 144) against (15, 28), unlike the tables above where the
                ' two usually share a column.
                Case Is = BeamTypes.eyeComboChannelAngleS
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            XPos = 96
                        Case Is = BeamDimensionTypes.eyeH2
                            XPos = 33
                        Case Is = BeamDimensionTypes.eyeB
                            XPos = 10
                        Case Is = BeamDimensionTypes.eyeT2
                            XPos = 15
                        Case Is = BeamDimensionTypes.eyeT3
                            XPos = 103
                        Case Is = BeamDimensionTypes.eyeX
                            XPos = 15
                        Case Is = BeamDimensionTypes.eyeY
                            XPos = 37
                        Case Is = BeamDimensionTypes.eyeT1
                            XPos = 25
                        Case Is = BeamDimensionTypes.eyeLineB
                            XPos = 40
                    End Select
                ' eyeWT and eyeST share their H1 and H2 positions with eyeW but place B and T2 near
                ' the top of the diagram, with Y from 6 to 36. eyeST adds T3 at (82, 35).
                Case Is = BeamTypes.eyeWT
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            XPos = 0
                        Case Is = BeamDimensionTypes.eyeH2
                            XPos = 100
                        Case Is = BeamDimensionTypes.eyeB
                            XPos = 61
                        Case Is = BeamDimensionTypes.eyeT2
                            ' T2 uses X = 30 here and in eyeST, not the 37 used by eyeW. The
                            ' tables are separate, so each must be edited on its own.
                            XPos = 30
                    End Select
                Case Is = BeamTypes.eyeST
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            XPos = 0
                        Case Is = BeamDimensionTypes.eyeH2
                            XPos = 100
                        Case Is = BeamDimensionTypes.eyeB
                            XPos = 61
                        Case Is = BeamDimensionTypes.eyeT2
                            XPos = 30
                        Case Is = BeamDimensionTypes.eyeT3
                            XPos = 82
                    End Select
                ' Only X, Y and T1 are placed for this and the following shape types.
                ' Other dimensions fall through to 0.
                Case Is = BeamTypes.eyeL
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            ' A negative X is deliberate here, since DrawString accepts it, and it
                            ' starts the label just left of the drawing's origin. The same applies
                            ' to eyeSquareTubing and eyeRectangularTubing below, which use -2.
                            XPos = -1
                        Case Is = BeamDimensionTypes.eyeY
                            XPos = 55
                        Case Is = BeamDimensionTypes.eyeT1
                            XPos = 60
                    End Select
                ' eyeDoubleLEqual and eyeDoubleLLongLeg use identical X values. eyeDoubleLShortLeg
                ' moves only the X label, from 4 to 18.
                Case Is = BeamTypes.eyeDoubleLEqual
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            XPos = 4
                        Case Is = BeamDimensionTypes.eyeY
                            XPos = 25
                        Case Is = BeamDimensionTypes.eyeT1
                            ' T1 sits at X = 102 in all three double-angle tables and at Y = 71 in
                            ' each, so its position is (102, 71) for all of them.
                            XPos = 102

                    End Select
                Case Is = BeamTypes.eyeDoubleLLongLeg
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            XPos = 4
                        Case Is = BeamDimensionTypes.eyeY
                            XPos = 25
                        Case Is = BeamDimensionTypes.eyeT1
                            XPos = 102

                    End Select
                Case Is = BeamTypes.eyeDoubleLShortLeg
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            XPos = 18
                        Case Is = BeamDimensionTypes.eyeY
                            XPos = 25
                        Case Is = BeamDimensionTypes.eyeT1
                            XPos = 102

                    End Select
                ' eyePipe puts the X and Y labels in the same column, X = 49. Only their Y values,
                ' 6 and 73, separate them.
                Case Is = BeamTypes.eyePipe
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            XPos = 49
                        Case Is = BeamDimensionTypes.eyeY
                            XPos = 49
                        Case Is = BeamDimensionTypes.eyeT1
                            XPos = 77

                    End Select
                Case Is = BeamTypes.eyeSquareTubing
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            XPos = -2
                        Case Is = BeamDimensionTypes.eyeY
                            ' Square tubing places the Y label at (63, 130). The rectangular table
                            ' below keeps Y = 130 and moves it to X = 52.
                            XPos = 63
                        Case Is = BeamDimensionTypes.eyeT1
                            XPos = 70

                    End Select
                ' eyeRectangularTubing differs from eyeSquareTubing only in the Y label's X, 52
                ' instead of 63. Their YPos tables are identical.
                Case Is = BeamTypes.eyeRectangularTubing

                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            XPos = -2
                        Case Is = BeamDimensionTypes.eyeY
                            XPos = 52
                        Case Is = BeamDimensionTypes.eyeT1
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

                ' Each Y here becomes the top edge of the label's text, because DrawText passes it
                ' as the y of the DrawString point. A larger value moves the label down the
                ' diagram.
                Case Is = BeamTypes.eyeW
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            YPos = 71
                        Case Is = BeamDimensionTypes.eyeH2
                            YPos = 88
                        Case Is = BeamDimensionTypes.eyeB
                            YPos = 136
                        Case Is = BeamDimensionTypes.eyeT2
                            YPos = 2

                    End Select

                ' eyeS repeats the eyeW rows and adds T3 at Y = 108.
                Case Is = BeamTypes.eyeS

                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            YPos = 71
                        Case Is = BeamDimensionTypes.eyeH2
                            YPos = 88
                        Case Is = BeamDimensionTypes.eyeB
                            YPos = 136
                        Case Is = BeamDimensionTypes.eyeT2
                            YPos = 2
                        Case Is = BeamDimensionTypes.eyeT3
                            YPos = 108

                    End Select
                Case Is = BeamTypes.eyeHP
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            YPos = 71
                        Case Is = BeamDimensionTypes.eyeH2
                            YPos = 88
                        Case Is = BeamDimensionTypes.eyeB
                            YPos = 136
                        Case Is = BeamDimensionTypes.eyeT2
                            YPos = 2

                    End Select

                ' B sits at Y = 143 here, seven units lower than the 136 used by eyeW, eyeS and
                ' eyeHP.
                Case Is = BeamTypes.eyeChannel
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            YPos = 71
                        Case Is = BeamDimensionTypes.eyeH2
                            YPos = 88
                        Case Is = BeamDimensionTypes.eyeB
                            YPos = 143
                        Case Is = BeamDimensionTypes.eyeT2
                            YPos = 2
                        Case Is = BeamDimensionTypes.eyeT3
                            YPos = 108

                    End Select

                ' X at (44, 14) and B at (44, 143) share column 44, and Y and T1 share the row Y =
                ' 3. For example, T2 on this type resolves to (81, 107).
                Case Is = BeamTypes.eyeComboWShape
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            YPos = 83
                        Case Is = BeamDimensionTypes.eyeH2
                            YPos = 104
                        Case Is = BeamDimensionTypes.eyeB
                            YPos = 143
                        Case Is = BeamDimensionTypes.eyeT2
                            YPos = 107
                        Case Is = BeamDimensionTypes.eyeX
                            YPos = 14
                        Case Is = BeamDimensionTypes.eyeY
                            YPos = 3
                        Case Is = BeamDimensionTypes.eyeT1
                            YPos = 3
                        Case Is = BeamDimensionTypes.eyeX2
                            YPos = 68
                        Case Is = BeamDimensionTypes.eyeLineB
                            YPos = 83

                    End Select
                ' H2 here is at Y = 97, not the 104 of eyeComboWShape. The note in XPos that the
                ' two tables match therefore holds for X values only.
                Case Is = BeamTypes.eyeComboSShape
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            YPos = 83
                        Case Is = BeamDimensionTypes.eyeH2
                            YPos = 97
                        Case Is = BeamDimensionTypes.eyeB
                            YPos = 143
                        Case Is = BeamDimensionTypes.eyeT2
                            YPos = 107
                        Case Is = BeamDimensionTypes.eyeT3
                            YPos = 111
                        Case Is = BeamDimensionTypes.eyeX
                            YPos = 14
                        Case Is = BeamDimensionTypes.eyeY
                            YPos = 3
                        Case Is = BeamDimensionTypes.eyeT1
                            YPos = 3
                        Case Is = BeamDimensionTypes.eyeX2
                            YPos = 68
                        Case Is = BeamDimensionTypes.eyeLineB
                            YPos = 83

                    End Select
                ' This matches eyeComboSShape case for case. The two types differ only in the B
                ' entry of XPos, so B lands at (72, 143) here and at (44, 143) there.
                Case Is = BeamTypes.eyeComboTwoChannels
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            YPos = 83
                        Case Is = BeamDimensionTypes.eyeH2
                            YPos = 97
                        Case Is = BeamDimensionTypes.eyeB
                            YPos = 143
                        Case Is = BeamDimensionTypes.eyeT2
                            YPos = 107
                        Case Is = BeamDimensionTypes.eyeT3
                            YPos = 111
                        Case Is = BeamDimensionTypes.eyeX
                            YPos = 14
                        Case Is = BeamDimensionTypes.eyeY
                            YPos = 3
                        Case Is = BeamDimensionTypes.eyeT1
                            YPos = 3
                        Case Is = BeamDimensionTypes.eyeX2
                            YPos = 68
                        Case Is = BeamDimensionTypes.eyeLineB
                            YPos = 83

                    End Select

                ' AngleL repeats none of the other combo rows exactly. For example, H1 lands at
                ' (96, 64), T1 at (2, 129) and Y at (17, 145).
                Case Is = BeamTypes.eyeComboChannelAngleL
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            YPos = 64
                        Case Is = BeamDimensionTypes.eyeH2
                            YPos = 48
                        Case Is = BeamDimensionTypes.eyeB
                            YPos = 138
                        Case Is = BeamDimensionTypes.eyeT2
                            YPos = 27
                        Case Is = BeamDimensionTypes.eyeT3
                            YPos = 102
                        Case Is = BeamDimensionTypes.eyeX
                            YPos = 79
                        Case Is = BeamDimensionTypes.eyeY
                            YPos = 145
                        Case Is = BeamDimensionTypes.eyeT1
                            YPos = 129
                    End Select
                ' The B entry's Y of 0 is explicit, and it equals what an unmatched pair returns.
                ' A missing case therefore cannot be detected by testing this property for 0.
                Case Is = BeamTypes.eyeComboChannelAngleS
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            YPos = 65
                        Case Is = BeamDimensionTypes.eyeH2
                            YPos = 49
                        Case Is = BeamDimensionTypes.eyeB
                            YPos = 0
                        Case Is = BeamDimensionTypes.eyeT2
                            YPos = 28
                        Case Is = BeamDimensionTypes.eyeT3
                            YPos = 144
                        Case Is = BeamDimensionTypes.eyeX
                            YPos = 69
                        Case Is = BeamDimensionTypes.eyeY
                            YPos = 102
                        Case Is = BeamDimensionTypes.eyeT1
                            YPos = 87
                        Case Is = BeamDimensionTypes.eyeLineB
                            YPos = 137
                    End Select
                ' B sits near the top at Y = 6 and T2 at Y = 36. This reverses the eyeW layout,
                ' where B is at 136 and T2 at 2.
                Case Is = BeamTypes.eyeWT
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            YPos = 71
                        Case Is = BeamDimensionTypes.eyeH2
                            YPos = 88
                        Case Is = BeamDimensionTypes.eyeB
                            YPos = 6
                        Case Is = BeamDimensionTypes.eyeT2
                            YPos = 36

                    End Select
                ' T2 and T3 share the row Y = 35, one unit above eyeWT's T2. Only their X values,
                ' 30 and 82, separate them.
                Case Is = BeamTypes.eyeST
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeH1
                            YPos = 71
                        Case Is = BeamDimensionTypes.eyeH2
                            YPos = 88
                        Case Is = BeamDimensionTypes.eyeB
                            YPos = 6
                        Case Is = BeamDimensionTypes.eyeT2
                            YPos = 35
                        Case Is = BeamDimensionTypes.eyeT3
                            YPos = 35

                    End Select
                ' Combined with XPos, eyeL places X at (-1, 71), Y at (55, 137) and T1 at (60, 7).
                Case Is = BeamTypes.eyeL
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            YPos = 71
                        Case Is = BeamDimensionTypes.eyeY
                            YPos = 137
                        Case Is = BeamDimensionTypes.eyeT1
                            YPos = 7
                    End Select
                ' eyeDoubleLEqual and eyeDoubleLLongLeg share X values and differ only in the X
                ' label's Y, which is 77 here and 88 for eyeDoubleLLongLeg.
                Case Is = BeamTypes.eyeDoubleLEqual
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            YPos = 77
                        Case Is = BeamDimensionTypes.eyeY
                            YPos = 43
                        Case Is = BeamDimensionTypes.eyeT1
                            YPos = 71
                    End Select
                Case Is = BeamTypes.eyeDoubleLLongLeg
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            YPos = 88
                        Case Is = BeamDimensionTypes.eyeY
                            YPos = 43
                        Case Is = BeamDimensionTypes.eyeT1
                            YPos = 71
                    End Select
                ' eyeDoubleLShortLeg puts the X label lowest of the three double-angle types, at Y
                ' = 92. Y and T1 stay at 43 and 71, as in the other two.
                Case Is = BeamTypes.eyeDoubleLShortLeg
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            YPos = 92
                        Case Is = BeamDimensionTypes.eyeY
                            YPos = 43
                        Case Is = BeamDimensionTypes.eyeT1
                            YPos = 71
                    End Select
                ' eyePipe stacks its labels top to bottom: X at 6, Y at 73 and T1 at 140.
                Case Is = BeamTypes.eyePipe
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            YPos = 6
                        Case Is = BeamDimensionTypes.eyeY
                            YPos = 73
                        Case Is = BeamDimensionTypes.eyeT1
                            YPos = 140
                    End Select
                ' Both tubing types share these Y values. The square and rectangular layouts
                ' differ only in the Y label's X, in XPos.
                Case Is = BeamTypes.eyeSquareTubing
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            YPos = 71
                        Case Is = BeamDimensionTypes.eyeY
                            YPos = 130
                        Case Is = BeamDimensionTypes.eyeT1
                            YPos = 8

                    End Select
                Case Is = BeamTypes.eyeRectangularTubing
                    Select Case m_lngBeamDimension
                        Case Is = BeamDimensionTypes.eyeX
                            YPos = 71
                        Case Is = BeamDimensionTypes.eyeY
                            YPos = 130
                        Case Is = BeamDimensionTypes.eyeT1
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
        ' None of the ByRef parameters (gr, tb, font or iJustify) is assigned in this method, so
        ' the caller's variables still refer to the same objects after the call.
        Dim ix As Integer
        ' mx starts at XPos and may be shifted by justification. my keeps the YPos value
        ' unchanged, so justification moves labels only horizontally.
        Dim mx As Integer
        Dim my As Integer
        ' Only the width of this measured size is used. Centring adds (36 - width) / 2, so a width
        ' of 21 with XPos 61 gives CInt(68.5). CInt rounds halves to even, which yields 68. A
        ' width of 50 gives 61 - 7 = 54.
        Dim size As SizeF
        ' ToString uses the current culture and full precision, so the decimal separator can be a
        ' comma, and a value such as 1/3 yields a long string. Both change the measured width and
        ' the label's extent.
        strTemp = m_dblValue.ToString
        ix = strTemp.Length
        ' XPos and YPos are read once per call. Each re-runs its Select Case on the current type
        ' and dimension, so whatever the setters stored before this call decides where the label
        ' goes.
        mx = XPos
        ' Combined with the point overload of DrawString, this Y is the top of the text. A label
        ' whose Y is 0 touches the top edge of the drawing area.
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
