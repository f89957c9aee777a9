' Replacement for the ICAOStandard library: the steel shape tables, read from BeamStandards.txt (its
' header says what each column means). Only the members the add-on calls.
Imports System.Collections.Generic

Namespace ICAOStandard

    Public Class BeamStandards

        ' One value per family, as the dialog numbers them.
        Public Enum BeamTypes
            eyeW = 1
            eyeS = 2
            eyeHP = 3
            eyeChannel = 4
            eyeComboWShape = 5
            eyeComboSShape = 6
            eyeComboTwoChannels = 7
            eyeComboChannelAngleL = 8
            eyeComboChannelAngleS = 9
            eyeWT = 10
            eyeST = 11
            eyeL = 12
            eyeDoubleLEqual = 13
            eyeDoubleLLongLeg = 14
            eyeDoubleLShortLeg = 15
            eyePipe = 16
            eyeSquareTubing = 17
            eyeRectangularTubing = 18
        End Enum

        ' The columns of BeamStandards.txt; eyeR and eyeR2 are the fillet radii the builders need.
        Public Enum BeamDimensionTypes
            eyeH1 = 1
            eyeH2 = 2
            eyeB = 3
            eyeT2 = 4
            eyeT3 = 5
            eyeX = 6
            eyeY = 7
            eyeT1 = 8
            eyeX2 = 9
            eyeLineB = 10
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
