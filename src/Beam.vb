' Lets a user place or edit a structural beam shape through a modal UIForm dialog, and stores the
' beam's data in a component on the scene shape. Drop handles a new placeholder and DblClick
' handles an existing beam, and both then go through CleanupObjects. Both fill shared variables
' (objUIForm, objPage, EditingBeam, cDropPosition, objDropParent) before showing the dialog;
' DblClick also fills OldBeam and the intOld/strOld/dblOld snapshot. GetBeamData and SetBeamData
' read and write the same component variables, and ShowDialog blocks until the form closes.
Option Strict Off
Option Explicit On
''' <summary>
''' The Guid attribute holds the same GUID that ClassID returns in braced form, so the two must be
''' changed together.
''' </summary>
<System.Runtime.InteropServices.Guid("B0226CDB-5C6D-4B24-8AFE-60395C68E2B9"), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None), System.Runtime.InteropServices.ProgId("ICAOBeam.Beam")> _
Public Class Beam
	
	' Private member variables
	Dim dblDesignation(5) As Double
	Dim dblLength As Double
	
	''' <summary>
	''' Set through ICBeam or by GetBeamData when the shape has the type-34 component; Delete
	''' depends on it being set.
	''' </summary>
	Dim objBeam As Object

	Dim intBeamType As ICAOStandard.BeamStandards.BeamTypes
	Dim intShapeType As Short
	
	' Public member variables
	Public PosX As Double
	''' <summary>
	''' PosX to RotAngle are filled only by GetBeamData, from position component variables 1 to 7;
	''' SetBeamData does not write them back.
	''' </summary>
	Public PosY As Double
	Public PosZ As Double
	Public RotX As Double
	Public RotY As Double
	Public RotZ As Double
	Public RotAngle As Double
	
	' Read only property returning the class GUID
	Public ReadOnly Property ClassID() As String
		Get
			' Returns the Guid attribute's value wrapped in braces.
			ClassID = "{B0226CDB-5C6D-4B24-8AFE-60395C68E2B9}"
		End Get
	End Property
	
	' Beam shape to place on drop
	Public Property ICBeam() As Object
		Get
			ICBeam = objBeam
		End Get
		Set(ByVal NewValue As Object)
			objBeam = NewValue
		End Set
	End Property
	
	Public Property BeamType() As ICAOStandard.BeamStandards.BeamTypes
		Get
			BeamType = intBeamType
		End Get
		Set(ByVal NewValue As ICAOStandard.BeamStandards.BeamTypes)
			intBeamType = NewValue
		End Set
	End Property
	
	Public Property ShapeType() As Short
		Get
			ShapeType = intShapeType
		End Get
		Set(ByVal NewValue As Short)
			intShapeType = NewValue
		End Set
	End Property
	
	Public Property Length() As Double
		Get
			Length = dblLength
		End Get
		Set(ByVal NewValue As Double)
			dblLength = NewValue
		End Set
	End Property
	
	''' <summary>
	''' Default property, so beam(3) reads dblDesignation(3).
	''' </summary>
	Default Public Property Designation(ByVal Index As Integer) As Double
		Get
			Designation = 0
			' Out-of-range indexes are tolerated: Designation(0) or Designation(6) reads 0, and a
			' write to them is silently ignored.
			If Index <= 5 And Index >= 1 Then
				Designation = dblDesignation(Index)
			End If
		End Get
		Set(ByVal NewValue As Double)
			If Index <= 5 And Index >= 1 Then
				dblDesignation(Index) = NewValue
			End If
		End Set
	End Property
	
	' Process of dropping the beam
    Sub Drop(ByVal objShape As Object, ByVal X As Integer, ByVal Y As Integer)
		' Drop and DblClick share this order: set the culture, create the form, capture page and
		' position, show the dialog, clean up.
		ICAOCommon.ICSystemUtils.SetUiCulture()
		
		Dim objUtils As New ICAOCommon.SceneUtils
		
		' Create the form that will display the insert options
		objUIForm = New UIForm
		objPage = objShape.Application.ActivePage
		EditingBeam = False
		
        cDropPosition = New ICAOCommon.ICPosition
		cDropPosition.GetPositionFromShape(objShape)
		
		' The parent is captured before the Remove below, because that call looks up the
		' placeholder's history through this parent.
		objDropParent = objUtils.GetShapeParent(objShape)
		
		' Delete the placeholder beam from the history
		Call objUtils.GetShapeHistory(objDropParent).Shapes.Remove(objShape)
		
		' Initialize form and show modally
		objUIForm.InitializeServer()
		' Blocks until the form closes, so the cleanup below runs only after the form has finished
		' using the shared variables.
		objUIForm.ShowDialog()

        objShape = Nothing

        Call CleanupObjects()
	End Sub
	
	' Edit beam after double-click
    Sub DblClick(ByVal objShape As Object, ByVal X As Integer, ByVal Y As Integer)
		ICAOCommon.ICSystemUtils.SetUiCulture()
		
		Dim objUtils As New ICAOCommon.SceneUtils

        ' Unlike Drop, the form is given a position and a standards object here before
        ' InitializeServer.
        objUIForm = New UIForm
        objUIForm.cPosition = New TextPosition
        objUIForm.objStandard = New ICAOStandard.BeamStandards
		
		objPage = objShape.Application.ActivePage
		EditingBeam = True
		
        cDropPosition = New ICAOCommon.ICPosition
		cDropPosition.GetPositionFromShape(objShape)
		
		objDropParent = objUtils.GetShapeParent(objShape)
		' Keeps a reference to the shape being edited; CleanupObjects releases it after the
		' dialog.
		OldBeam = objShape
		
		' Must run before the Select below, since it loads intBeamType, intShapeType,
		' dblDesignation and dblLength. If the shape has no type-34 component, these keep whatever
		' values this instance already held.
		Call GetBeamData(objShape)
		
		objUIForm.InitializeServer()
		
		Dim strDesignation As String
		Dim intItem As Short

        ' Checks the option button for the stored beam type. Only W shapes, channels, WT tees and
        ' pipes also select a specific sub-type, and only pipes allow a third one; an unmatched
        ' type or shape type checks nothing.
        Select Case intBeamType
            Case ICAOStandard.BeamStandards.BeamTypes.eyeW
                objUIForm.optWMShapes.Checked = True
                Select Case intShapeType
                    Case 1
                        objUIForm.optSpecificType1.Checked = True
                    Case 2
                        objUIForm.optSpecificType2.Checked = True
                End Select
            Case ICAOStandard.BeamStandards.BeamTypes.eyeS
                objUIForm.optSShapes.Checked = True
            Case ICAOStandard.BeamStandards.BeamTypes.eyeHP
                objUIForm.optHPShapes.Checked = True
            Case ICAOStandard.BeamStandards.BeamTypes.eyeChannel
                objUIForm.optChannels.Checked = True
                Select Case intShapeType
                    Case 1
                        objUIForm.optSpecificType1.Checked = True
                    Case 2
                        objUIForm.optSpecificType2.Checked = True
                End Select
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboWShape
                objUIForm.optComboWShapes.Checked = True
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboSShape
                objUIForm.optComboSShapes.Checked = True
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboTwoChannels
                objUIForm.optComboTwoChannels.Checked = True
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboChannelAngleL
                objUIForm.optComboAngleChannelLong.Checked = True
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboChannelAngleS
                objUIForm.optComboAngleChannelShort.Checked = True
            Case ICAOStandard.BeamStandards.BeamTypes.eyeWT
                objUIForm.optWMTees.Checked = True
                Select Case intShapeType
                    Case 1
                        objUIForm.optSpecificType1.Checked = True
                    Case 2
                        objUIForm.optSpecificType2.Checked = True
                End Select
            Case ICAOStandard.BeamStandards.BeamTypes.eyeST
                objUIForm.optSTees.Checked = True
            Case ICAOStandard.BeamStandards.BeamTypes.eyeL
                objUIForm.optAngles.Checked = True
            Case ICAOStandard.BeamStandards.BeamTypes.eyeDoubleLEqual
                objUIForm.optDoubleAnglesEqual.Checked = True
            Case ICAOStandard.BeamStandards.BeamTypes.eyeDoubleLLongLeg
                objUIForm.optDoubleAnglesLong.Checked = True
            Case ICAOStandard.BeamStandards.BeamTypes.eyeDoubleLShortLeg
                objUIForm.optDoubleAnglesShort.Checked = True
            Case ICAOStandard.BeamStandards.BeamTypes.eyePipe
                objUIForm.optPipe.Checked = True
                Select Case intShapeType
                    Case 1
                        objUIForm.optSpecificType1.Checked = True
                    Case 2
                        objUIForm.optSpecificType2.Checked = True
                    Case 3
                        objUIForm.optSpecificType3.Checked = True
                End Select
            Case ICAOStandard.BeamStandards.BeamTypes.eyeSquareTubing
                objUIForm.optSquareTubing.Checked = True
            Case ICAOStandard.BeamStandards.BeamTypes.eyeRectangularTubing
                objUIForm.optRectangularTubing.Checked = True
        End Select

        strDesignation = MakeDesignationString(intBeamType, intShapeType, dblDesignation)

        ' Selects the first combo item equal to the rebuilt designation string. If the list is
        ' empty the loop never runs and nothing is selected.
        For intItem = 0 To objUIForm.cboDesignation.Items.Count - 1
            If strDesignation = objUIForm.cboDesignation.Items.Item(intItem) Then
                objUIForm.cboDesignation.SelectedIndex = intItem
                Exit For
            ElseIf intItem = objUIForm.cboDesignation.Items.Count - 1 Then
                System.Windows.Forms.MessageBox.Show(My.Resources.IDS_MB_ERROR_BAD_DESIGNATION, My.Resources.IDS_DG_WINDOW_TITLE, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
                objUIForm.cboDesignation.SelectedIndex = 0
                Exit For
            End If
        Next intItem

        ' dblLength is in metres, as converted by GetBeamData.
        objUIForm.SetFieldValue(FIELD_LENGTH, dblLength)

        ' Records the loaded values before the dialog runs, so they are the values as they were
        ' before any edit.
        intOldBeamType = intBeamType
        intOldShapeType = intShapeType
        strOldDesignation = strDesignation
        dblOldLength = dblLength

        objUIForm.ShowDialog()

        objShape = Nothing

        Call CleanupObjects()
    End Sub

    ' Remove beam shape from history
    Sub Delete()
        Dim objUtils As New ICAOCommon.SceneUtils
		
		' Removes objBeam from its parent's history, so objBeam must already be set through ICBeam
		' or GetBeamData.
		Call objUtils.GetShapeHistory(objUtils.GetShapeParent(objBeam)).Shapes.Remove(objBeam)
	End Sub
	
	' Get position and beam data
	Sub GetBeamData(ByVal objShape As Object)
		Dim objUtils As New ICAOCommon.UnitUtils
		Dim objVariable As Object
		Dim objComponent As Object
		Dim intBeamVersion As Integer
		
		' Only shapes that carry a type-34 component are read; any other shape leaves every field
		' unchanged.
		If objShape.Components(CType(34, IronCADCOMInterop.EyeShapeComponentTypes)).count <> 0 Then
			' Recording the shape here lets a later Delete remove it.
			objBeam = objShape
			objVariable = objShape.Components(CType(34, IronCADCOMInterop.EyeShapeComponentTypes)).Item(1)
			intBeamVersion = objVariable.Variable(1, VAR_BEAM_VERSION).Value
			
			' Versions before BEAM_VERSION_31 stored the length in millimetres, later ones in feet.
			' Either way the length is held here in metres.
			If intBeamVersion < BEAM_VERSION_31 Then
                dblLength = objUtils.ConvertUnits(objPage, objVariable.Variable(1, VAR_BEAM_LENGTH).Value, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_MILLIMETER, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER)
            ElseIf intBeamVersion >= BEAM_VERSION_31 Then
                dblLength = objUtils.ConvertUnits(objPage, objVariable.Variable(1, VAR_BEAM_LENGTH).Value, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_FOOT, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER)
            End If
            intBeamType = objVariable.Variable(1, VAR_BEAM_TYPE).Value
            intShapeType = objVariable.Variable(1, VAR_BEAM_SHAPETYPE).Value

            dblDesignation(1) = objVariable.Variable(1, VAR_BEAM_DESIGNATION1).Value
            dblDesignation(2) = objVariable.Variable(1, VAR_BEAM_DESIGNATION2).Value
            dblDesignation(3) = objVariable.Variable(1, VAR_BEAM_DESIGNATION3).Value
            dblDesignation(4) = objVariable.Variable(1, VAR_BEAM_DESIGNATION4).Value
            dblDesignation(5) = objVariable.Variable(1, VAR_BEAM_DESIGNATION5).Value

            ' Position and rotation come from the first type-4 component, read as variables 1 to 7
            ' in order.
            objComponent = objBeam.Components(CType(4, IronCADCOMInterop.EyeShapeComponentTypes)).Item(1)
            PosX = objComponent.Variable(CType(1, IronCADCOMInterop.EyePositionAndAnchorComponentVariables)).Value
            PosY = objComponent.Variable(CType(2, IronCADCOMInterop.EyePositionAndAnchorComponentVariables)).Value
            PosZ = objComponent.Variable(CType(3, IronCADCOMInterop.EyePositionAndAnchorComponentVariables)).Value

            RotX = objComponent.Variable(CType(4, IronCADCOMInterop.EyePositionAndAnchorComponentVariables)).Value
            RotY = objComponent.Variable(CType(5, IronCADCOMInterop.EyePositionAndAnchorComponentVariables)).Value
            RotZ = objComponent.Variable(CType(6, IronCADCOMInterop.EyePositionAndAnchorComponentVariables)).Value
            RotAngle = objComponent.Variable(CType(7, IronCADCOMInterop.EyePositionAndAnchorComponentVariables)).Value
		End If

        objUtils = Nothing
    End Sub

    ' Store the beam data in the shape's dynamic object component
    Friend Sub SetBeamData(ByVal objShape As Object)
        Dim objUtils As New ICAOCommon.UnitUtils
        Dim objVariable As Object

        ' Adds the component on first save and reuses item 1 afterwards, so repeated saves
        ' overwrite rather than duplicate.
        If objShape.Components(CType(34, IronCADCOMInterop.EyeShapeComponentTypes)).count = 0 Then
            objVariable = objShape.Components(CType(34, IronCADCOMInterop.EyeShapeComponentTypes)).Add
        Else
            objVariable = objShape.Components(CType(34, IronCADCOMInterop.EyeShapeComponentTypes)).Item(1)
        End If

        ' Always writes BEAM_VERSION, so any beam saved here is read back by GetBeamData as a length
        ' in feet.
        objVariable.Variable(1, VAR_BEAM_VERSION).Value = BEAM_VERSION
        ' The enum value is written as a whole number, which GetBeamData reads back into
        ' intBeamType.
        objVariable.Variable(1, VAR_BEAM_TYPE).Value = Int(CDbl(intBeamType))
        objVariable.Variable(1, VAR_BEAM_SHAPETYPE).Value = intShapeType

        ' The length is set as an expression rather than from dblLength, so the stored value
        ' follows that expression.
        objVariable.Variable(1, VAR_BEAM_LENGTH).Expression = "Shape1\Sizebox\Height"

        objVariable.Variable(1, VAR_BEAM_DESIGNATION1).Value = dblDesignation(1)
        objVariable.Variable(1, VAR_BEAM_DESIGNATION2).Value = dblDesignation(2)
        objVariable.Variable(1, VAR_BEAM_DESIGNATION3).Value = dblDesignation(3)
        objVariable.Variable(1, VAR_BEAM_DESIGNATION4).Value = dblDesignation(4)
        objVariable.Variable(1, VAR_BEAM_DESIGNATION5).Value = dblDesignation(5)
    End Sub

    ' Clean up ojects used by this class and force .NET to free up memory
    Private Sub CleanupObjects()
        ' Clears the shared references set by Drop or DblClick so the next call starts from fresh
        ' values.
        objPage = Nothing
        objDropParent = Nothing

        OldBeam = Nothing

        If Not objUIForm Is Nothing Then
            objUIForm.Dispose()
            objUIForm = Nothing
        End If

        ' Forces a collection right after the form is disposed and the references are cleared.
        GC.Collect()
    End Sub
End Class
