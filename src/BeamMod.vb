' Builds steel beam sections in the scene from a selected standard-table entry, and supports the
' dialog used to choose them. On the dialog side, routines fill captions, tooltips, the
' designation list and a status line on the shared objUIForm. DrawDynamicText labels a preview by
' feeding each dimension of the chosen type through one reused TextPosition. CreateBeam is the
' entry point for building: it reads the dialog length and every table dimension, adds a group
' shape to objDropParent's history at cDropPosition, and hands the dimensions to one builder per
' beam type. Each builder adds an element shape under the group, sets its sweep length and draws a
' closed profile with fillets, while combined sections call two simpler builders and then shift
' and rotate the added member through objPage's unit conversion. objUIForm, objPage, objDropParent
' and cDropPosition are module-level and must be assigned before these routines run.
Option Strict Off
Option Explicit On

Module BeamMod
    
    ''' <summary>
    ''' Index handed to objUIForm.GetFieldValue in CreateBeam to read the beam length; changing it
    ''' changes which dialog field supplies the sweep length of every element.
    ''' </summary>
    Public Const FIELD_LENGTH As Short = 1
    
    ''' <summary>
    ''' Page object used as the context for every ConvertUnits call in the combo and double-angle
    ''' builders, and refreshed by Update at the end of CreateBeam; nothing in this module assigns
    ''' it, so it must be set before CreateBeam runs.
    ''' </summary>
    Public objPage As Object
    ''' <summary>
    ''' Shape whose shape history receives the new group built by CreateBeam; it must be assigned
    ''' before CreateBeam is called.
    ''' </summary>
    Public objDropParent As Object
    ''' <summary>
    ''' Placement helper for the new group: CreateBeam binds its Shape to the freshly added group
    ''' and then calls SetAnchorPosition and SetShapePosition on it, in that order.
    ''' </summary>
    Public cDropPosition As ICAOCommon.ICPosition
    Public EditingBeam As Boolean
    Public OldBeam As Object
    Public intOldBeamType As ICAOStandard.BeamStandards.BeamTypes
    Public intOldShapeType As Short
    Public strOldDesignation As String
    Public dblOldLength As Double
    
    ''' <summary>
    ''' Used only for rotations in radians: PI is a half turn and PI / 2 a quarter turn, passed to
    ''' ICPosition.Rotate by the combo and double-angle builders.
    ''' </summary>
    Public Const PI As Double = 3.14159265358979
    ''' <summary>
    ''' Format version markers. BEAM_VERSION, the current one, equals BEAM_VERSION_31 (both 2),
    ''' while BEAM_VERSION_ORIGINAL is typed Double with the value 1.3, so comparisons against it
    ''' mix Short and Double.
    ''' </summary>
    Public Const BEAM_VERSION_ORIGINAL As Double = 1.3
    Public Const BEAM_VERSION_31 As Short = 2
    Public Const BEAM_VERSION As Short = 2 '(curent version)
    ''' <summary>
    ''' Consecutive indices 0 to 8 for beam data values: version, type, shape type, length and five
    ''' designation slots, which match in count the designation indices 1 to 5 that
    ''' MakeDesignationString reads.
    ''' </summary>
    Public Const VAR_BEAM_VERSION As Short = 0
    Public Const VAR_BEAM_TYPE As Short = 1
    Public Const VAR_BEAM_SHAPETYPE As Short = 2
    Public Const VAR_BEAM_LENGTH As Short = 3
    Public Const VAR_BEAM_DESIGNATION1 As Short = 4
    Public Const VAR_BEAM_DESIGNATION2 As Short = 5
    Public Const VAR_BEAM_DESIGNATION3 As Short = 6
    Public Const VAR_BEAM_DESIGNATION4 As Short = 7
    Public Const VAR_BEAM_DESIGNATION5 As Short = 8
    
    ''' <summary>
    ''' The dialog that every helper in this module reaches through; SetTextForControls,
    ''' FillComboBox, SetDisplayText and CreateBeam dereference it without a Nothing check, so it
    ''' must be assigned first.
    ''' </summary>
    Public objUIForm As UIForm
    
    ''' <summary>
    ''' Loads the window title, frame captions, length label, note and button captions from
    ''' resources and gives each of the 18 beam-type option buttons its tooltip; it only sets text,
    ''' so calling it again simply relabels the form.
    ''' </summary>
    Public Sub SetTextForControls()
        objUIForm.Text = My.Resources.IDS_DG_WINDOW_TITLE
        objUIForm.frameTypes.Text = My.Resources.IDS_DG_FRAME_TYPES_CAPTION
        objUIForm.frameParameters.Text = My.Resources.IDS_DG_FRAME_PARAMETERS_CAPTION
        
        objUIForm.ToolTip1.SetToolTip(objUIForm.optWMShapes, My.Resources.IDS_DG_OPT_WMSHAPES_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optSShapes, My.Resources.IDS_DG_OPT_SSHAPES_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optHPShapes, My.Resources.IDS_DG_OPT_HPSHAPES_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optChannels, My.Resources.IDS_DG_OPT_CHANNELS_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optComboWShapes, My.Resources.IDS_DG_OPT_COMBOWSHAPES_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optComboSShapes, My.Resources.IDS_DG_OPT_COMBOSSHAPES_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optComboTwoChannels, My.Resources.IDS_DG_OPT_COMBOTWOCHANNELS_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optComboAngleChannelLong, My.Resources.IDS_DG_OPT_COMBOANGLECHANNELLONG_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optComboAngleChannelShort, My.Resources.IDS_DG_OPT_COMBOANGLECHANNELSHORT_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optWMTees, My.Resources.IDS_DG_OPT_WMTEES_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optSTees, My.Resources.IDS_DG_OPT_STEES_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optAngles, My.Resources.IDS_DG_OPT_ANGLES_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optDoubleAnglesEqual, My.Resources.IDS_DG_OPT_DOUBLEANLGESEQUAL_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optDoubleAnglesLong, My.Resources.IDS_DG_OPT_DOUBLEANGLESLONG_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optDoubleAnglesShort, My.Resources.IDS_DG_OPT_DOUBLEANLGESSHORT_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optPipe, My.Resources.IDS_DG_OPT_PIPE_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optSquareTubing, My.Resources.IDS_DG_OPT_SQUARETUBING_TOOLTIP)
        objUIForm.ToolTip1.SetToolTip(objUIForm.optRectangularTubing, My.Resources.IDS_DG_OPT_RECTANGULARTUBING_TOOLTIP)
        
        objUIForm.lblLength.Text = My.Resources.IDS_DG_LBL_LENGTH_CAPTION
        objUIForm.lblNote.Text = My.Resources.IDS_DG_LBL_NOTE
        objUIForm.cmdOK.Text = My.Resources.IDS_DG_BTN_OK_CAPTION
        objUIForm.cmdCancel.Text = My.Resources.IDS_DG_BTN_CANCEL_CAPTION
    End Sub
    
    ''' <summary>
    ''' Refills the designation list from the standard: Designation is read with indices 1 to
    ''' Designations, while the combo box is 0-based, so list item k holds Designation(k + 1). The
    ''' list is cleared first so entries from a previous beam type never remain.
    ''' </summary>
    Public Sub FillComboBox(ByRef objStandard As ICAOStandard.BeamStandards)
        Dim i As Integer
        objUIForm.cboDesignation.Items.Clear
        For i = 1 To objStandard.Designations
            objUIForm.cboDesignation.Items.Add (objStandard.Designation(i))
        Next i
        ' Selects the first entry, which after Clear changes the index from -1 and so raises the
        ' combo box's selection-changed event. With an empty standard (Designations = 0) the loop
        ' adds nothing and this assignment throws ArgumentOutOfRangeException, so the standard
        ' needs at least one designation.
        objUIForm.cboDesignation.SelectedIndex = 0
    End Sub
    
    ''' <summary>
    ''' Shows a message in the first status bar item, but only while the dialog is visible; calls
    ''' made while it is hidden are dropped. Refresh repaints the strip at once instead of waiting
    ''' for the next paint cycle.
    ''' </summary>
    Public Sub SetDisplayText(ByRef strText As String)
        If (objUIForm.Visible = True) Then
            objUIForm.StatusBar.Items.Item(0).Text = strText
            objUIForm.StatusBar.Refresh
        End If
    End Sub
    
    '--- Sets properties of shape group object
    Public Sub SetBehavior(ByRef objShape As Object, ByRef strClassID As String)
        ' Both components below use get-or-create: if the shape already has a behavior or add-on
        ' component, the first one is reused (Item(1), so these collections are 1-based), so
        ' calling this twice on one shape overwrites the values instead of adding components.
        Dim objVariable As Object
        
        If (objShape.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeBehavior).count = 0) Then
            objVariable = objShape.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeBehavior).Add
        Else
            objVariable = objShape.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeBehavior).Item(1)
        End If
        
        ' Sets the behavior variable to the fixed value 5 on every call, whatever it held before.
        objVariable.Variable(IronCADCOMInterop.EyeBehaviorComponentVariables.eyeBehaviorComponentVariablePLMBehavior).Value = 5
            
        Dim objSpecVar As Object
        
        If (objShape.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeAddOn).count = 0) Then
            objSpecVar = objShape.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeAddOn).Add
        Else
            objSpecVar = objShape.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeAddOn).Item(1)
        End If

        ' Stores the class ID in the add-on component; CreateBeam passes objBeam.ClassID, the same
        ' object whose SetBeamData is later called on this shape.
        objSpecVar.Variable(IronCADCOMInterop.EyeAddOnComponentVariables.eyeAddOnComponentVariableClassID).Value = strClassID
    End Sub
    
    ''' <summary>
    ''' Removes a shape from the history it lives in: GetShapeParent finds the object the shape is
    ''' inserted under, GetShapeHistory gets that object's history, and the shape is removed from
    ''' its Shapes collection. This mirrors how the builders add elements through GetShapeHistory of
    ''' the parent, so a shape created there is removed from the same collection.
    ''' </summary>
    Public Sub DeleteShape(ByRef objShape As Object)
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objComponentInsertion As Object
        Dim objShapeHistory As Object
        
        objComponentInsertion = objSceneUtils.GetShapeParent(objShape)
        objShapeHistory = objSceneUtils.GetShapeHistory(objComponentInsertion)
        Call objShapeHistory.Shapes.Remove(objShape)
    End Sub
    
    ''' <summary>
    ''' Turns designation numbers into display text, choosing a prefix from the beam type and, for
    ''' W, channel and WT types, from intShapeType (1 picks the first prefix, any other value the
    ''' second). Str always writes a period and pads positives with a leading space that Trim
    ''' removes, so 26 becomes "26" and 0.5 becomes ".5". Example: eyeW, shape type 1, values 12 and
    ''' 26 give "W  12 x 26". An unlisted beam type returns an empty string. Only indices 1 to 5 are
    ''' read, and only as many as the type needs.
    ''' </summary>
    Public Function MakeDesignationString(ByVal intBeamType As ICAOStandard.BeamStandards.BeamTypes, _
                                          ByVal intShapeType As Short, _
                                          ByRef dblDesignation() As Double) As String
        Dim strTempString As String = String.Empty
        Dim strTemp As String
        Select Case intBeamType
            Case ICAOStandard.BeamStandards.BeamTypes.eyeW
                If intShapeType = 1 Then
                    strTempString = "W  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                Else
                    strTempString = "M  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                End If
            Case ICAOStandard.BeamStandards.BeamTypes.eyeS
                strTempString = "S  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
            Case ICAOStandard.BeamStandards.BeamTypes.eyeHP
                strTempString = "HP  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
            Case ICAOStandard.BeamStandards.BeamTypes.eyeChannel
                If intShapeType = 1 Then
                    strTempString = "C  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                Else
                    strTempString = "MC  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                End If
            ' Combo texts pad the first section to 15 characters with Space before the second. "W
            ' 12 x 26" is 10 characters, so 5 spaces follow and the second prefix starts at
            ' character 16 for any first part up to 15 characters. A first part longer than 15
            ' gives Space a negative count, which throws ArgumentException.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboWShape 'Combo W shapes
                strTemp = "W  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                ' A second section whose first number is exactly 18 gets "MC " instead of "C  ";
                ' both prefixes are three characters, so the column alignment holds either way.
                If (dblDesignation(3) = 18) Then
                    strTempString = strTemp & Space(15 - Len(strTemp)) & "MC " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4)))
                Else
                    strTempString = strTemp & Space(15 - Len(strTemp)) & "C  " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4)))
                End If
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboSShape 'Combo S shapes
                strTemp = "S  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                strTempString = strTemp & Space(15 - Len(strTemp)) & "C  " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4)))
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboTwoChannels 'Combo two channels
                ' The same test against 18 is applied to each channel independently, so either or
                ' both sections can carry the MC prefix.
                If (dblDesignation(1) = 18) Then
                    strTemp = "MC " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                Else
                    strTemp = "C  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                End If
                If (dblDesignation(3) = 18) Then
                    strTempString = strTemp & Space(15 - Len(strTemp)) & "MC " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4)))
                Else
                    strTempString = strTemp & Space(15 - Len(strTemp)) & "C  " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4)))
                End If
            ' The long-leg and short-leg channel-angle combos produce identical text; only the
            ' beam type tells them apart, so the string alone cannot recover which one was chosen.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboChannelAngleL 'Combo channel and angle
                strTemp = "C  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                strTempString = strTemp & Space(15 - Len(strTemp)) & "L  " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4))) & " x " & Trim(Str(dblDesignation(5)))
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboChannelAngleS 'Combo channel and angle
                strTemp = "C  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                strTempString = strTemp & Space(15 - Len(strTemp)) & "L  " & Trim(Str(dblDesignation(3))) & " x " & Trim(Str(dblDesignation(4))) & " x " & Trim(Str(dblDesignation(5)))
            Case ICAOStandard.BeamStandards.BeamTypes.eyeWT
                If intShapeType = 1 Then
                    strTempString = "WT  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                Else
                    strTempString = "MT  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
                End If
            Case ICAOStandard.BeamStandards.BeamTypes.eyeST
                strTempString = "ST  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2)))
            ' The single angle and all three double-angle types share the "L" format with three
            ' numbers, so the text does not distinguish them.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeL
                strTempString = "L  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2))) & " x " & Trim(Str(dblDesignation(3)))
            Case ICAOStandard.BeamStandards.BeamTypes.eyeDoubleLEqual
                strTempString = "L  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2))) & " x " & Trim(Str(dblDesignation(3)))
            Case ICAOStandard.BeamStandards.BeamTypes.eyeDoubleLLongLeg
                strTempString = "L  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2))) & " x " & Trim(Str(dblDesignation(3)))
            Case ICAOStandard.BeamStandards.BeamTypes.eyeDoubleLShortLeg
                strTempString = "L  " & Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2))) & " x " & Trim(Str(dblDesignation(3)))
            ' Pipe text is the bare first number, with no prefix and no separator.
            Case ICAOStandard.BeamStandards.BeamTypes.eyePipe
                strTempString = Trim(Str(dblDesignation(1)))
            ' Both tubing types give three numbers joined by " x " with no prefix, so square and
            ' rectangular tubing text differ only in the values.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeSquareTubing             'If Square Tubing
                strTempString = Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2))) & " x " & Trim(Str(dblDesignation(3)))
            Case ICAOStandard.BeamStandards.BeamTypes.eyeRectangularTubing             'if Rectangular Tubing
                strTempString = Trim(Str(dblDesignation(1))) & " x " & Trim(Str(dblDesignation(2))) & " x " & Trim(Str(dblDesignation(3)))
        End Select
        MakeDesignationString = strTempString
    End Function
    
    ''' <summary>
    ''' Labels a preview by drawing one text per dimension of cPosition.BeamType. For each dimension
    ''' it sets BeamDimensionType, then Value, then calls DrawText; because the single TextPosition
    ''' is reused, both must be updated before each draw, and afterwards it holds the last dimension
    ''' drawn. The last DrawText argument (0, 1 or 2) varies per dimension and per type and is
    ''' passed through unchanged for TextPosition to interpret. A type without a case draws nothing.
    ''' </summary>
    Public Sub DrawDynamicText(ByRef gr As System.Drawing.Graphics, _
                               ByRef tb As System.Drawing.SolidBrush, _
                               ByRef font As System.Drawing.Font, _
                               ByRef cPosition As TextPosition, _
                               ByRef objStandard As ICAOStandard.BeamStandards)

        Select Case cPosition.BeamType
            Case ICAOStandard.BeamStandards.BeamTypes.eyeW
                ' W, HP and WT each draw H1, H2, B and T2, with only B using argument 1.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1)
                cPosition.DrawText(gr, tb, font, 0)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2)
                cPosition.DrawText(gr, tb, font, 0)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2)
                cPosition.DrawText(gr, tb, font, 0)
                
            Case ICAOStandard.BeamStandards.BeamTypes.eyeS
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1)
                cPosition.DrawText(gr, tb, font, 0)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2)
                cPosition.DrawText(gr, tb, font, 0)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB)
                cPosition.DrawText(gr, tb, font, 1)
                                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2)
                cPosition.DrawText(gr, tb, font, 0)

                ' S adds T3 to the four dimensions drawn for W.
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.eyeHP
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1)
                cPosition.DrawText(gr, tb, font, 0)

                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2)
                cPosition.DrawText(gr, tb, font, 0)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2)
                cPosition.DrawText(gr, tb, font, 0)
            
            Case ICAOStandard.BeamStandards.BeamTypes.eyeChannel
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1)
                ' Channel draws the same five dimensions as S but with different arguments: H1 and
                ' B use 1, while T2 and T3 use 2.
                cPosition.DrawText(gr, tb, font, 1)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2)
                cPosition.DrawText(gr, tb, font, 0)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB)
                cPosition.DrawText(gr, tb, font, 1)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3)
                cPosition.DrawText(gr, tb, font, 2)
                
            ' Combo W draws nine dimensions: the main member's H1, H2, B and T2 and the added
            ' member's X, Y, T1, X2 and LineB. These match the parameters CreateBeam passes to
            ' CreateComboWShape; T3 is not drawn because that builder takes none.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboWShape
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB)
                cPosition.DrawText(gr, tb, font, 1)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX)
                cPosition.DrawText(gr, tb, font, 1)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1)
                cPosition.DrawText(gr, tb, font, 0)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX2)
                cPosition.DrawText(gr, tb, font, 0)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeLineB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeLineB)
                cPosition.DrawText(gr, tb, font, 0)

            ' Combo S and two-channel combos draw ten dimensions, the combo W set plus T3, with
            ' the same arguments for both types.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboSShape
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB)
                cPosition.DrawText(gr, tb, font, 1)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3)
                cPosition.DrawText(gr, tb, font, 0)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX)
                cPosition.DrawText(gr, tb, font, 1)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1)
                cPosition.DrawText(gr, tb, font, 0)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX2)
                cPosition.DrawText(gr, tb, font, 0)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeLineB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeLineB)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboTwoChannels
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB)
                cPosition.DrawText(gr, tb, font, 1)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3)
                cPosition.DrawText(gr, tb, font, 0)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX)
                cPosition.DrawText(gr, tb, font, 1)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1)
                cPosition.DrawText(gr, tb, font, 0)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX2)
                cPosition.DrawText(gr, tb, font, 0)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeLineB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeLineB)
                cPosition.DrawText(gr, tb, font, 0)

            ' The long-leg channel-angle combo draws eight dimensions, H1 through T1 with no X2 or
            ' LineB, matching the angle parameters X, Y and T1 passed to
            ' CreateComboAngleChannelLong.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboChannelAngleL
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB)
                cPosition.DrawText(gr, tb, font, 1)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX)
                cPosition.DrawText(gr, tb, font, 0)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY)
                cPosition.DrawText(gr, tb, font, 1)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1)
                cPosition.DrawText(gr, tb, font, 2)

            ' The short-leg combo draws the same eight plus LineB, with arguments that differ from
            ' the long-leg case for most dimensions.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboChannelAngleS
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB)
                cPosition.DrawText(gr, tb, font, 2)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2)
                cPosition.DrawText(gr, tb, font, 0)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3)
                cPosition.DrawText(gr, tb, font, 1)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX)
                cPosition.DrawText(gr, tb, font, 0)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY)
                cPosition.DrawText(gr, tb, font, 1)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1)
                cPosition.DrawText(gr, tb, font, 0)
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeLineB
                ' LineB here is the fixed value 0.5, not a table lookup, so it does not change
                ' with the designation.
                cPosition.Value = 0.5
                cPosition.DrawText(gr, tb, font, 2)

            Case ICAOStandard.BeamStandards.BeamTypes.eyeWT
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1)
                cPosition.DrawText(gr, tb, font, 0)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2)
                cPosition.DrawText(gr, tb, font, 0)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2)
                cPosition.DrawText(gr, tb, font, 0)

            ' ST adds T3, drawn with argument 2, to the WT set.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeST
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1)
                cPosition.DrawText(gr, tb, font, 0)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2)
                cPosition.DrawText(gr, tb, font, 0)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2)
                cPosition.DrawText(gr, tb, font, 0)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3)
                cPosition.DrawText(gr, tb, font, 2)

            ' Angles, double angles, pipe and tubing draw only X, Y and T1, the three values
            ' CreateBeam passes to their builders.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeL
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1)
                cPosition.DrawText(gr, tb, font, 0)

            ' The three double-angle types draw X with argument 0, where single angles, pipe and
            ' tubing use 1.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeDoubleLEqual
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX)
                cPosition.DrawText(gr, tb, font, 0)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.eyeDoubleLLongLeg
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX)
                cPosition.DrawText(gr, tb, font, 0)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.eyeDoubleLShortLeg
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX)
                cPosition.DrawText(gr, tb, font, 0)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.eyePipe
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.eyeSquareTubing
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1)
                cPosition.DrawText(gr, tb, font, 0)

            Case ICAOStandard.BeamStandards.BeamTypes.eyeRectangularTubing
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY)
                cPosition.DrawText(gr, tb, font, 1)
                
                cPosition.BeamDimensionType = ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1
                cPosition.Value = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1)
                cPosition.DrawText(gr, tb, font, 0)
        End Select
    End Sub
    
    '--- Create the beam chosen in the dialog
    Public Sub CreateBeam(ByRef objStandard As ICAOStandard.BeamStandards)
        ' Adds a new beam group to objDropParent's history at the drop position, builds its element
        ' shapes from the selected designation (table values in inches) and stores its beam data.
        ' The length comes from the dialog's length field, in metres.
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        ' Receives type, shape type and designations below, then writes them onto the group
        ' through SetBeamData.
        Dim objBeam As New Beam
        Dim objShape As Object
        Dim objNumber As System.Text.RegularExpressions.Match
        Dim i As Integer
        ' Read once from the dialog and passed unchanged to every element builder as its sweep
        ' length, so all members of a combined section share one length.
        Dim dblLength As Double = objUIForm.GetFieldValue(FIELD_LENGTH)
        ' All twelve dimensions are read whatever the beam type; each builder takes only the ones
        ' it needs, so the rest are ignored.
        Dim dblH1 As Double = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH1)
        Dim dblH2 As Double = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeH2)
        Dim dblB As Double = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeB)
        Dim dblT2 As Double = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT2)
        Dim dblT3 As Double = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT3)
        Dim dblX As Double = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX)
        Dim dblY As Double = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeY)
        Dim dblT1 As Double = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeT1)
        Dim dblX2 As Double = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeX2)
        Dim dblLineB As Double = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeLineB)
        Dim dblR As Double = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeR)
        Dim dblR2 As Double = objStandard.GetDimension(ICAOStandard.BeamStandards.BeamDimensionTypes.eyeR2)

        ' The group is a built shape added to objDropParent's history; it must exist before the
        ' builders run, because each of them adds its element shapes to this group's own history.
        objShape = objSceneUtils.GetShapeHistory(objDropParent).Shapes(IronCADCOMInterop.EyeShapeTypes.eyeShapeBuilt).Add
        ' Shape is bound first so that SetAnchorPosition and SetShapePosition act on the new
        ' group.
        cDropPosition.Shape = objShape
        cDropPosition.SetAnchorPosition
        cDropPosition.SetShapePosition

        ' The main member takes H1 to T3 and R; a second member takes X to LineB and R2, or X, Y
        ' and T1 for an angle.
        Select Case objStandard.BeamType
            ' W and HP share one builder, which picks the element name from the beam type.
            Case ICAOStandard.BeamStandards.BeamTypes.eyeW, ICAOStandard.BeamStandards.BeamTypes.eyeHP
                CreateWMHPShape(objShape, objStandard, dblLength, dblH1, dblH2, dblB, dblT2, dblR)
            Case ICAOStandard.BeamStandards.BeamTypes.eyeS
                CreateSShape(objShape, objStandard, dblLength, dblH1, dblH2, dblB, dblT2, dblT3, dblR)
            Case ICAOStandard.BeamStandards.BeamTypes.eyeChannel
                ' A plain channel discards CreateChannel's return value; only the combo builders
                ' use it.
                CreateChannel(objShape, objStandard, dblLength, dblH1, dblH2, dblB, dblT2, dblT3, dblR)
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboWShape
                CreateComboWShape(objShape, objStandard, dblLength, dblH1, dblH2, dblB, dblT2, dblR, dblX, dblY, dblT1, dblX2, dblLineB, dblR2)
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboSShape
                CreateComboSShape(objShape, objStandard, dblLength, dblH1, dblH2, dblB, dblT2, dblT3, dblR, dblX, dblY, dblT1, dblX2, dblLineB, dblR2)
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboTwoChannels
                CreateComboTwoChannels(objShape, objStandard, dblLength, dblH1, dblH2, dblB, dblT2, dblT3, dblR, dblX, dblY, dblT1, dblX2, dblLineB, dblR2)
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboChannelAngleL
                ' The long-leg and short-leg combos receive identical arguments and differ only in
                ' how their builders place the two pieces.
                CreateComboAngleChannelLong(objShape, objStandard, dblLength, dblH1, dblH2, dblB, dblT2, dblT3, dblR, dblX, dblY, dblT1, dblR2)
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboChannelAngleS
                CreateComboAngleChannelShort(objShape, objStandard, dblLength, dblH1, dblH2, dblB, dblT2, dblT3, dblR, dblX, dblY, dblT1, dblR2)
            Case ICAOStandard.BeamStandards.BeamTypes.eyeWT
                CreateWMTeeShape(objShape, objStandard, dblLength, dblH1, dblH2, dblB, dblT2, dblR)
            Case ICAOStandard.BeamStandards.BeamTypes.eyeST
                CreateSTeeShape(objShape, objStandard, dblLength, dblH1, dblH2, dblB, dblT2, dblT3, dblR)
            Case ICAOStandard.BeamStandards.BeamTypes.eyeL
                ' A single angle gets X as its height and Y as its width.
                CreateAngle(objShape, objStandard, dblLength, dblX, dblY, dblT1, dblR)
            Case ICAOStandard.BeamStandards.BeamTypes.eyeDoubleLEqual, ICAOStandard.BeamStandards.BeamTypes.eyeDoubleLLongLeg, ICAOStandard.BeamStandards.BeamTypes.eyeDoubleLShortLeg
                ' All three double-angle types use the same builder, so their geometry differs
                ' only through the table dimensions.
                CreateDoubleAngle(objShape, objStandard, dblLength, dblX, dblY, dblT1, dblR)
            Case ICAOStandard.BeamStandards.BeamTypes.eyePipe
                ' Pipe receives X, Y and T1 as its outside diameter, inside diameter and
                ' thickness.
                CreatePipe(objShape, objStandard, dblLength, dblX, dblY, dblT1)
            Case ICAOStandard.BeamStandards.BeamTypes.eyeSquareTubing, ICAOStandard.BeamStandards.BeamTypes.eyeRectangularTubing
                CreateTubing(objShape, objStandard, dblLength, dblX, dblY, dblT1)
        End Select

        ' Runs after the elements exist and is applied to the group, not to an element.
        SetBehavior(objShape, objBeam.ClassID)

        ' The designation numbers are read back from the text, in the order MakeDesignationString
        ' writes them.
        objBeam.BeamType = objStandard.BeamType
        objBeam.ShapeType = objStandard.ShapeType
        ' i starts at 1, matching the 1-based designation indices that MakeDesignationString
        ' reads.
        i = 1
        ' The pattern takes optional digits, an optional period, then at least one digit, so "12",
        ' "26" and ".375" each match while prefixes and "x" are skipped. Example: "L  4 x 3 x
        ' .375" fills Designation(1) to (3) with 4, 3 and 0.375.
        For Each objNumber In System.Text.RegularExpressions.Regex.Matches(objStandard.DesignationString, "\d*\.?\d+")
            ' Val always parses with a period as the decimal separator, whatever the culture,
            ' which matches the way Str writes the numbers.
            objBeam.Designation(i) = Val(objNumber.Value)
            i = i + 1
        Next objNumber
        ' Called only after BeamType, ShapeType and the designations are set, so the data written
        ' to the group is complete.
        objBeam.SetBeamData(objShape)

        ' Refreshes the page once all shapes, positions and data are in place.
        objPage.Update()
    End Sub
    
    '--- Create WMHP Shape
    Public Sub CreateWMHPShape(ByRef objParent As Object, _
                               ByRef objStandard As ICAOStandard.BeamStandards, _
                               ByRef dblLength As Double, _
                               ByRef dblDepth As Double, _
                               ByRef dblWebThickness As Double, _
                               ByRef dblFlangeWidth As Double, _
                               ByRef dblFlangeThickness As Double, _
                               ByRef dblFilletRadius As Double)
        ' Builds one I-shaped element under objParent. It adds an element shape to the group's
        ' history and positions it, sets its solid component's sweep length to dblLength, and
        ' draws a closed 12-segment outline centred on the origin and symmetric about both axes.
        ' Called directly for W and HP beams, and by CreateComboWShape for the main member.
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objShapeHistory As Object
        Dim objComponent As Object
        Dim objBlockComponent As Object
        Dim objProfileContour As Object
        Dim objProfileComponent As Object
        Dim objPosition As New ICAOCommon.ICPosition
        
        'Element shapes Are added To the shape history of the group
        objShapeHistory = objSceneUtils.GetShapeHistory(objParent)
        ' Every builder adds its element with this same shape type and then sets the solid
        ' component's sweep length, so each element's length is the dialog length.
        objComponent = objShapeHistory.Shapes(IronCADCOMInterop.EyeShapeTypes.eyeShapeRevolve).Add
        ' Names the element from the beam type; ComboW is listed because CreateComboWShape routes
        ' its main member here. Any other type leaves the default name.
        Select Case objStandard.BeamType
            Case ICAOStandard.BeamStandards.BeamTypes.eyeW
                If objStandard.ShapeType = 1 Then
                    objComponent.Name = My.Resources.IDS_SN_WSHAPE
                Else
                    objComponent.Name = My.Resources.IDS_SN_MSHAPE
                End If
            Case ICAOStandard.BeamStandards.BeamTypes.eyeHP
                objComponent.Name = My.Resources.IDS_SN_HPSHAPE
            Case ICAOStandard.BeamStandards.BeamTypes.eyeComboWShape
                objComponent.Name = My.Resources.IDS_SN_WSHAPE
        End Select
        ' Same bind, anchor, position sequence that CreateBeam uses for the group, applied here to
        ' the new element.
        objPosition.Shape = objComponent
        objPosition.SetAnchorPosition
        objPosition.SetShapePosition

        ' Get-or-create: an existing solid component on the new shape is reused, otherwise one is
        ' added, so the sweep length lands on a single solid component.
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).count = 0) Then
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Add
        Else
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Item(1)
        End If
        'change Value of variable
        objBlockComponent.Variable(IronCADCOMInterop.EyeSolidComponentVariables.eyeSolidComponentVariableSweepLength).Value = dblLength
            
        ' Same get-or-create for the profile component that holds the outline.
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).count = 0) Then
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Add
        Else
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Item(1)
        End If
        
        ' A fresh contour is added on each call; the start point plus twelve AddLineTo calls end
        ' back at the start, which closes the outline.
        objProfileContour = objProfileComponent.Profile.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfileContour).Add
        ' Traced counter-clockwise from the bottom-left flange corner. Example: depth 12, flange
        ' width 6.5, flange thickness 0.6 and web 0.35 give an outline spanning x = ±3.25 and y =
        ' ±6, with the web faces at x = ±0.175 running between y = -5.4 and 5.4.
        objProfileContour.SetStartPoint(-dblFlangeWidth / 2, -dblDepth / 2)
        objProfileContour.AddLineTo(dblFlangeWidth / 2, -dblDepth / 2)
        objProfileContour.AddLineTo(dblFlangeWidth / 2, -dblDepth / 2 + dblFlangeThickness)
        objProfileContour.AddLineTo(dblWebThickness / 2, -dblDepth / 2 + dblFlangeThickness)
        objProfileContour.AddLineTo(dblWebThickness / 2, dblDepth / 2 - dblFlangeThickness)
        objProfileContour.AddLineTo(dblFlangeWidth / 2, dblDepth / 2 - dblFlangeThickness)
        objProfileContour.AddLineTo(dblFlangeWidth / 2, dblDepth / 2)
        objProfileContour.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2)
        objProfileContour.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2 - dblFlangeThickness)
        objProfileContour.AddLineTo(-dblWebThickness / 2, dblDepth / 2 - dblFlangeThickness)
        objProfileContour.AddLineTo(-dblWebThickness / 2, -dblDepth / 2 + dblFlangeThickness)
        objProfileContour.AddLineTo(-dblFlangeWidth / 2, -dblDepth / 2 + dblFlangeThickness)
        objProfileContour.AddLineTo(-dblFlangeWidth / 2, -dblDepth / 2)
        
        'add fillets
        objProfileContour.AddFilletAt(4, dblFilletRadius)
        ' Four fillets of dblFilletRadius at contour positions 4, 6, 12 and 14; the positions
        ' follow the contour object's numbering, so changing the sequence of AddLineTo calls above
        ' can move these fillets to other corners.
        objProfileContour.AddFilletAt(6, dblFilletRadius)
        objProfileContour.AddFilletAt(12, dblFilletRadius)
        objProfileContour.AddFilletAt(14, dblFilletRadius)
        
        ' Releases the local position helper; the element itself stays in the group's history.
        objPosition = Nothing
        
    End Sub
   
    '--- Create S Shape
    Public Sub CreateSShape(ByRef objParent As Object, _
                            ByRef objStandard As ICAOStandard.BeamStandards, _
                            ByRef dblLength As Double, _
                            ByRef dblDepth As Double, _
                            ByRef dblWebThickness As Double, _
                            ByRef dblFlangeWidth As Double, _
                            ByRef dblFlangeThickness As Double, _
                            ByRef dblGrip As Double, _
                            ByRef dblFilletRadius As Double)

        ' Builds the S element with the same structure as CreateWMHPShape, but the inner flange
        ' faces slope so each flange is thicker at the web than at its tip. Called for S beams and
        ' by CreateComboSShape for the main member.
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objShapeHistory As Object
        Dim objComponent As Object
        Dim objBlockComponent As Object
        Dim objProfileContour As Object
        Dim objProfileComponent As Object
        Dim objPosition As New ICAOCommon.ICPosition
        Dim dSlope As Double

        'Element shapes Are added To the shape history of the group
        objShapeHistory = objSceneUtils.GetShapeHistory(objParent)
        objComponent = objShapeHistory.Shapes(IronCADCOMInterop.EyeShapeTypes.eyeShapeRevolve).Add
        objComponent.Name = My.Resources.IDS_SN_SSHAPE
        objPosition.Shape = objComponent
        objPosition.SetAnchorPosition
        objPosition.SetShapePosition
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).count = 0) Then
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Add
        Else
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Item(1)
        End If
        'change Value of variable
        objBlockComponent.Variable(IronCADCOMInterop.EyeSolidComponentVariables.eyeSolidComponentVariableSweepLength).Value = dblLength
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).count = 0) Then
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Add
        Else
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Item(1)
        End If
        
        objProfileContour = objProfileComponent.Profile.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfileContour).Add
        ' dSlope is half the change in flange thickness across one outstand. Example: flange width
        ' 4 and web 0.4 give ((2 - 0.2) / 2) / 6 = 0.15, so the flange is tf - 0.15 at the tip and
        ' tf + 0.15 at the web, a change of 0.3 over the 1.8 outstand, which is 1 in 6.
        dSlope = ((dblFlangeWidth / 2) - (dblWebThickness / 2)) / 2 * (1 / 6)
        objProfileContour.SetStartPoint(-dblFlangeWidth / 2, -dblDepth / 2)
        objProfileContour.AddLineTo(dblFlangeWidth / 2, -dblDepth / 2)
        ' Each flange edge runs from tip thickness (tf - dSlope) at x = ±B/2 to root thickness (tf
        ' + dSlope) at the web face, giving the sloped inner edge.
        objProfileContour.AddLineTo(dblFlangeWidth / 2, -dblDepth / 2 + (dblFlangeThickness - dSlope))
        objProfileContour.AddLineTo(dblWebThickness / 2, -dblDepth / 2 + (dblFlangeThickness + dSlope))
        objProfileContour.AddLineTo(dblWebThickness / 2, dblDepth / 2 - (dblFlangeThickness + dSlope))
        objProfileContour.AddLineTo(dblFlangeWidth / 2, dblDepth / 2 - (dblFlangeThickness - dSlope))
        objProfileContour.AddLineTo(dblFlangeWidth / 2, dblDepth / 2)
        objProfileContour.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2)
        objProfileContour.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2 - (dblFlangeThickness - dSlope))
        objProfileContour.AddLineTo(-dblWebThickness / 2, dblDepth / 2 - (dblFlangeThickness + dSlope))
        objProfileContour.AddLineTo(-dblWebThickness / 2, -dblDepth / 2 + (dblFlangeThickness + dSlope))
        objProfileContour.AddLineTo(-dblFlangeWidth / 2, -dblDepth / 2 + (dblFlangeThickness - dSlope))
        objProfileContour.AddLineTo(-dblFlangeWidth / 2, -dblDepth / 2)

        'add fillets
        objProfileContour.AddFilletAt(4, dblFilletRadius)
        objProfileContour.AddFilletAt(6, dblFilletRadius)
        objProfileContour.AddFilletAt(12, dblFilletRadius)
        objProfileContour.AddFilletAt(14, dblFilletRadius)
        ' Besides the four root fillets, four more of half the tip thickness go at positions 3, 9,
        ' 13 and 19. Example: tf 0.5 and dSlope 0.15 give 0.5 × 0.35 = 0.175. The positions follow
        ' the contour's numbering, as in CreateWMHPShape.
        objProfileContour.AddFilletAt(3, 0.5 * (dblFlangeThickness - dSlope))
        objProfileContour.AddFilletAt(9, 0.5 * (dblFlangeThickness - dSlope))
        objProfileContour.AddFilletAt(13, 0.5 * (dblFlangeThickness - dSlope))
        objProfileContour.AddFilletAt(19, 0.5 * (dblFlangeThickness - dSlope))

        objPosition = Nothing
    End Sub
    
    '--- Create Channel Shape
    Public Function CreateChannel(ByRef objParent As Object, _
                                  ByRef objStandard As ICAOStandard.BeamStandards, _
                                  ByRef dblLength As Double, _
                                  ByRef dblDepth As Double, _
                                  ByRef dblWebThickness As Double, _
                                  ByRef dblFlangeWidth As Double, _
                                  ByRef dblFlangeThickness As Double, _
                                  ByRef dblGrip As Double, _
                                  ByRef dblFilletRadius As Double) As Object
        ' Builds a channel element and returns it so the combo builders can shift and rotate it
        ' afterwards. The back of the web sits at x = -tw/2 and the flanges run towards +x, ending
        ' at B - tw/2, so the section is symmetric only top to bottom. Used for channel beams, for
        ' the added member of combo W and S sections, for both members of the two-channel combo
        ' and for the channel in both channel-angle combos.
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objShapeHistory As Object
        Dim objComponent As Object
        Dim objBlockComponent As Object
        Dim objProfileContour As Object
        Dim objProfileComponent As Object
        Dim objPosition As New ICAOCommon.ICPosition
        Dim dSlope As Double

        'Element shapes Are added To the shape history of the group
        objShapeHistory = objSceneUtils.GetShapeHistory(objParent)
        objComponent = objShapeHistory.Shapes(IronCADCOMInterop.EyeShapeTypes.eyeShapeRevolve).Add
        objComponent.Name = My.Resources.IDS_SN_CHANNEL
        objPosition.Shape = objComponent
        objPosition.SetAnchorPosition
        objPosition.SetShapePosition
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).count = 0) Then
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Add
        Else
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Item(1)
        End If
        'change Value of variable
        objBlockComponent.Variable(IronCADCOMInterop.EyeSolidComponentVariables.eyeSolidComponentVariableSweepLength).Value = dblLength
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).count = 0) Then
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Add
        Else
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Item(1)
        End If
        
        objProfileContour = objProfileComponent.Profile.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfileContour).Add
        ' Same 1-in-6 flange slope as CreateSShape, but measured over the full outstand B - tw
        ' because the flanges extend on one side only. Example: B 2.6 and tw 0.2 give (2.4 / 2) /
        ' 6 = 0.2, a thickness change of 0.4 over 2.4.
        dSlope = ((dblFlangeWidth - dblWebThickness) / 2) * (1 / 6)
        ' The start point plus eight lines trace the bottom flange, its sloped inner face, the
        ' inner web face and the top flange, then return down the back of the web to close.
        objProfileContour.SetStartPoint(-dblWebThickness / 2, -dblDepth / 2)
        objProfileContour.AddLineTo(dblFlangeWidth - dblWebThickness / 2, -dblDepth / 2)
        objProfileContour.AddLineTo(dblFlangeWidth - dblWebThickness / 2, -dblDepth / 2 + (dblFlangeThickness - dSlope))
        objProfileContour.AddLineTo(dblWebThickness / 2, -dblDepth / 2 + (dblFlangeThickness + dSlope))
        objProfileContour.AddLineTo(dblWebThickness / 2, dblDepth / 2 - (dblFlangeThickness + dSlope))
        objProfileContour.AddLineTo(dblFlangeWidth - dblWebThickness / 2, dblDepth / 2 - (dblFlangeThickness - dSlope))
        objProfileContour.AddLineTo(dblFlangeWidth - dblWebThickness / 2, dblDepth / 2)
        objProfileContour.AddLineTo(-dblWebThickness / 2, dblDepth / 2)
        objProfileContour.AddLineTo(-dblWebThickness / 2, -dblDepth / 2)
        'add fillets
        objProfileContour.AddFilletAt(4, dblFilletRadius)
        objProfileContour.AddFilletAt(6, dblFilletRadius)
        ' Tip fillets of half the flange tip thickness at positions 3 and 9, alongside the two
        ' root fillets of dblFilletRadius above.
        objProfileContour.AddFilletAt(3, 0.5 * (dblFlangeThickness - dSlope))
        objProfileContour.AddFilletAt(9, 0.5 * (dblFlangeThickness - dSlope))

        objPosition = Nothing
        ' Returning the element lets callers position it with their own ICPosition.
        CreateChannel = objComponent
    End Function
    
    ''' <summary>
    ''' Builds a W section plus a channel: the W comes from CreateWMHPShape and the channel from
    ''' CreateChannel with the combo dimensions, and only the channel is moved, through a new
    ''' ICPosition bound to it. From CreateBeam, the combo parameters receive X, Y, T1, X2, LineB
    ''' and R2, in that order.
    ''' </summary>
    Public Sub CreateComboWShape(ByRef objParent As Object, _
                                 ByRef objStandard As ICAOStandard.BeamStandards, _
                                 ByRef dblLength As Double, _
                                 ByRef dblDepth As Double, _
                                 ByRef dblWebThickness As Double, _
                                 ByRef dblFlangeWidth As Double, _
                                 ByRef dblFlangeThickness As Double, _
                                 ByRef dblFilletRadius As Double, _
                                 ByRef dblComboDepth As Double, _
                                 ByRef dblComboWebThickness As Double, _
                                 ByRef dblComboFlangeWidth As Double, _
                                 ByRef dblComboFlangeThickness As Double, _
                                 ByRef dblComboGrip As Double, _
                                 ByRef dblComboFilletRadius As Double)
        
        Dim objUnitsUtils As New ICAOCommon.UnitUtils
        Dim objComponent As Object
        Dim dblDimension As Double
        
        CreateWMHPShape(objParent, objStandard, dblLength, dblDepth, dblWebThickness, dblFlangeWidth, dblFlangeThickness, dblFilletRadius)
        
        ' The channel gets the same objStandard, but CreateChannel always gives it the channel
        ' name, whatever the combo type.
        objComponent = CreateChannel(objParent, objStandard, dblLength, dblComboDepth, dblComboWebThickness, dblComboFlangeWidth, dblComboFlangeThickness, dblComboGrip, dblComboFilletRadius)
        Dim objPosition As New ICAOCommon.ICPosition
        objPosition.Shape = objComponent
        ' Table values are in inches, while the Shift offsets are given in metres, hence the
        ' conversion. D/2 + combo web/2 puts the channel web's centre line half a web thickness
        ' above the W's top face at y = D/2, so the web rests on the flange. Example: depth 12 and
        ' web 0.3 give 6.15 in before conversion.
        dblDimension = objUnitsUtils.ConvertUnits(objPage, (dblDepth / 2 + dblComboWebThickness / 2), ICAOCommon.UnitUtils.ICUnit.IC_UNIT_INCH, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER)
        ' Offset along y only, with False as the last Shift argument, as in every shift in this
        ' module.
        objPosition.Shift(0, dblDimension, 0, False)
        ' A quarter turn of -PI/2, applied after the shift; both calls act in sequence on the same
        ' helper.
        objPosition.Rotate(3, -PI / 2)

    End Sub
    
    '--- Create Combo shape with combo S and Channel being the added on component
    Public Sub CreateComboSShape(ByRef objParent As Object, _
                                 ByRef objStandard As ICAOStandard.BeamStandards, _
                                 ByRef dblLength As Double, _
                                 ByRef dblDepth As Double, _
                                 ByRef dblWebThickness As Double, _
                                 ByRef dblFlangeWidth As Double, _
                                 ByRef dblFlangeThickness As Double, _
                                 ByRef dblGrip As Double, _
                                 ByRef dblFilletRadius As Double, _
                                 ByRef dblComboDepth As Double, _
                                 ByRef dblComboWebThickness As Double, _
                                 ByRef dblComboFlangeWidth As Double, _
                                 ByRef dblComboFlangeThickness As Double, _
                                 ByRef dblComboGrip As Double, _
                                 ByRef dblComboFilletRadius As Double)
        ' Same assembly as CreateComboWShape with an S section as the main member. The S is built
        ' by CreateSShape, with T3 passed as dblGrip, then a channel is added, lifted by half the
        ' S depth plus half the channel web, converted to metres and turned a quarter turn.
        ' Example: depth 12 and channel web 0.24 give a lift of 6.12 in before conversion.
        Dim objUnitsUtils As New ICAOCommon.UnitUtils
        Dim objComponent As Object
        Dim dblDimension As Double
        CreateSShape(objParent, objStandard, dblLength, dblDepth, dblWebThickness, dblFlangeWidth, dblFlangeThickness, dblGrip, dblFilletRadius)
        objComponent = CreateChannel(objParent, objStandard, dblLength, dblComboDepth, dblComboWebThickness, dblComboFlangeWidth, dblComboFlangeThickness, dblComboGrip, dblComboFilletRadius)
        Dim objPosition As New ICAOCommon.ICPosition
        objPosition.Shape = objComponent
        dblDimension = objUnitsUtils.ConvertUnits(objPage, (dblDepth / 2 + dblComboWebThickness / 2), ICAOCommon.UnitUtils.ICUnit.IC_UNIT_INCH, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER)
        objPosition.Shift(0, dblDimension, 0, False)
        objPosition.Rotate(3, -PI / 2)
    End Sub

    '--- Create Combo shape with two channels as added on components
    Public Sub CreateComboTwoChannels(ByRef objParent As Object, _
                                      ByRef objStandard As ICAOStandard.BeamStandards, _
                                      ByRef dblLength As Double, _
                                      ByRef dblDepth As Double, _
                                      ByRef dblWebThickness As Double, _
                                      ByRef dblFlangeWidth As Double, _
                                      ByRef dblFlangeThickness As Double, _
                                      ByRef dblGrip As Double, _
                                      ByRef dblFilletRadius As Double, _
                                      ByRef dblComboDepth As Double, _
                                      ByRef dblComboWebThickness As Double, _
                                      ByRef dblComboFlangeWidth As Double, _
                                      ByRef dblComboFlangeThickness As Double, _
                                      ByRef dblComboGrip As Double, _
                                      ByRef dblComboFilletRadius As Double)
        ' Builds two channels, each positioned through its own ICPosition: the main one is turned
        ' a half turn in place, and the second uses the combo dimensions, is shifted in both x and
        ' y, then turned a quarter turn.
        Dim objUnitsUtils As New ICAOCommon.UnitUtils
        Dim objComponent1 As Object
        Dim objComponent2 As Object
        Dim dblDimension1 As Double
        Dim dblDimension2 As Double

        ' The main channel uses the first set of dimensions; its return value is kept so it can be
        ' turned.
        objComponent1 = CreateChannel(objParent, objStandard, dblLength, dblDepth, dblWebThickness, dblFlangeWidth, dblFlangeThickness, dblGrip, dblFilletRadius)
        Dim objPosition1 As New ICAOCommon.ICPosition
        objPosition1.Shape = objComponent1
        ' A half turn (PI) of the main channel, with no shift.
        objPosition1.Rotate(3, PI)

        ' The second channel takes X as its depth, Y as its web thickness and T1 as its flange
        ' width, as passed from CreateBeam.
        objComponent2 = CreateChannel(objParent, objStandard, dblLength, dblComboDepth, dblComboWebThickness, dblComboFlangeWidth, dblComboFlangeThickness, dblComboGrip, dblComboFilletRadius)
        Dim objPosition2 As New ICAOCommon.ICPosition
        objPosition2.Shape = objComponent2
        ' Lift as in the other combos: half the main depth plus half the second channel's web.
        ' Example: depth 15 and combo web 0.24 give 7.62 in.
        dblDimension1 = objUnitsUtils.ConvertUnits(objPage, (dblDepth / 2 + dblComboWebThickness / 2), ICAOCommon.UnitUtils.ICUnit.IC_UNIT_INCH, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER)
        ' Side offset of minus the main web thickness plus its fillet radius. Example: web 0.4 and
        ' radius 0.5 give -0.9 in. Both offsets go through ConvertUnits before Shift.
        dblDimension2 = objUnitsUtils.ConvertUnits(objPage, -(dblWebThickness + dblFilletRadius), ICAOCommon.UnitUtils.ICUnit.IC_UNIT_INCH, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER)
        ' x gets the side offset and y the lift.
        objPosition2.Shift(dblDimension2, dblDimension1, 0, False)
        objPosition2.Rotate(3, -PI / 2)
    End Sub
    
    '---Create Combo of Channel and Angle, with angle positioned with longleg facing away from channel
    Public Sub CreateComboAngleChannelLong(ByRef objParent As Object, _
                                           ByRef objStandard As ICAOStandard.BeamStandards, _
                                           ByRef dblLength As Double, _
                                           ByRef dblDepth As Double, _
                                           ByRef dblWebThickness As Double, _
                                           ByRef dblFlangeWidth As Double, _
                                           ByRef dblFlangeThickness As Double, _
                                           ByRef dblGrip As Double, _
                                           ByRef dblFilletRadius As Double, _
                                           ByRef dblHeight As Double, _
                                           ByRef dblWidth As Double, _
                                           ByRef dblThickness As Double, _
                                           ByRef dblComboFilletRadius As Double)
        ' Builds a channel and an angle: the channel stays where CreateChannel places it and its
        ' return value is not kept, while the angle from CreateAngle is shifted and given a
        ' quarter turn of +PI/2. The angle takes X as height, Y as width, T1 as thickness and R2
        ' as fillet radius.
        Dim objUnitsUtils As New ICAOCommon.UnitUtils
        Dim objComponent As Object
        Dim dblDimension1 As Double
        Dim dblDimension2 As Double
        
        CreateChannel(objParent, objStandard, dblLength, dblDepth, dblWebThickness, dblFlangeWidth, dblFlangeThickness, dblGrip, dblFilletRadius)
        
        objComponent = CreateAngle(objParent, objStandard, dblLength, dblHeight, dblWidth, dblThickness, dblComboFilletRadius)
        Dim objPosition As New ICAOCommon.ICPosition
        objPosition.Shape = objComponent
        ' Vertical offset of half the angle thickness above the channel's bottom face at y = -D/2.
        ' Example: depth 12 and angle thickness 0.5 give -5.75 in.
        dblDimension1 = objUnitsUtils.ConvertUnits(objPage, (-dblDepth / 2 + dblThickness / 2), ICAOCommon.UnitUtils.ICUnit.IC_UNIT_INCH, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER)
        ' Horizontal offset of half the angle thickness beyond the back of the channel web at x =
        ' -tw/2. Example: web 0.3 and thickness 0.5 give -0.4 in.
        dblDimension2 = objUnitsUtils.ConvertUnits(objPage, (-dblWebThickness / 2 - dblThickness / 2), ICAOCommon.UnitUtils.ICUnit.IC_UNIT_INCH, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER)
        ' dblDimension2 goes to x and dblDimension1 to y, the reverse of their roles in
        ' CreateComboAngleChannelShort.
        objPosition.Shift(dblDimension2, dblDimension1, 0, False)
        objPosition.Rotate(3, PI / 2)
    End Sub

    '--- Create Combo of Channel and Angle, with angle positioned with shortleg facing into channel
    Public Sub CreateComboAngleChannelShort(ByRef objParent As Object, _
                                           ByRef objStandard As ICAOStandard.BeamStandards, _
                                           ByRef dblLength As Double, _
                                           ByRef dblDepth As Double, _
                                           ByRef dblWebThickness As Double, _
                                           ByRef dblFlangeWidth As Double, _
                                           ByRef dblFlangeThickness As Double, _
                                           ByRef dblGrip As Double, _
                                           ByRef dblFilletRadius As Double, _
                                           ByRef dblHeight As Double, _
                                           ByRef dblWidth As Double, _
                                           ByRef dblThickness As Double, _
                                           ByRef dblComboFilletRadius As Double)
        ' Like the long-leg builder, but the channel is first given a half turn, and the angle is
        ' offset by a different rule and turned -PI/2 instead of +PI/2.
        Dim objUnitsUtils As New ICAOCommon.UnitUtils
        Dim objComponent1 As Object
        Dim objComponent2 As Object
        Dim dblDimension1 As Double
        Dim dblDimension2 As Double
        Dim dblDimension3 As Double

        objComponent1 = CreateChannel(objParent, objStandard, dblLength, dblDepth, dblWebThickness, dblFlangeWidth, dblFlangeThickness, dblGrip, dblFilletRadius)
        Dim objPosition1 As New ICAOCommon.ICPosition
        objPosition1.Shape = objComponent1
        objPosition1.Rotate(3, PI)

        objComponent2 = CreateAngle(objParent, objStandard, dblLength, dblHeight, dblWidth, dblThickness, dblComboFilletRadius)
        Dim objPosition2 As New ICAOCommon.ICPosition
        objPosition2.Shape = objComponent2
        ' A fixed 0.5 cm converted to inches, about 0.197 in, so it can be combined with the table
        ' values before the whole x offset is converted to metres.
        dblDimension3 = objUnitsUtils.ConvertUnits(objPage, 0.5, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_CENTIMETER, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_INCH)
        ' y offset of half the angle thickness below the bottom face at y = -D/2. Example: depth
        ' 12 and thickness 0.5 give -6.25 in.
        dblDimension2 = objUnitsUtils.ConvertUnits(objPage, (-dblDepth / 2 - dblThickness / 2), ICAOCommon.UnitUtils.ICUnit.IC_UNIT_INCH, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER)
        ' x offset built from half the web thickness, the fixed gap, the angle height and half the
        ' angle thickness. Example: web 0.3, height 4 and thickness 0.5 give 0.15 - 0.197 - 4 +
        ' 0.25, about -3.797 in.
        dblDimension1 = objUnitsUtils.ConvertUnits(objPage, (dblWebThickness / 2 - dblDimension3 - dblHeight + dblThickness / 2), ICAOCommon.UnitUtils.ICUnit.IC_UNIT_INCH, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER)
        ' Here dblDimension1 is x and dblDimension2 is y.
        objPosition2.Shift(dblDimension1, dblDimension2, 0, False)
        objPosition2.Rotate(3, -PI / 2)
    End Sub

    '--- Create WM,HM Tee shapes
    Public Sub CreateWMTeeShape(ByRef objParent As Object, _
                               ByRef objStandard As ICAOStandard.BeamStandards, _
                               ByRef dblLength As Double, _
                               ByRef dblDepth As Double, _
                               ByRef dblWebThickness As Double, _
                               ByRef dblFlangeWidth As Double, _
                               ByRef dblFlangeThickness As Double, _
                               ByRef dblFilletRadius As Double)
        ' Builds a tee element: a stem of width tw rising from y = -D/2 and a flange of thickness
        ' tf across the top, centred on the y axis, with the start point plus eight lines. It is
        ' named WT when ShapeType is 1 and MT otherwise. Example: depth 6, flange 6.5 by 0.6 and
        ' web 0.35 give a stem at x = ±0.175 from y = -3 to 2.4 and a flange spanning x = ±3.25
        ' from 2.4 to 3.
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objShapeHistory As Object
        Dim objComponent As Object
        Dim objBlockComponent As Object
        Dim objProfileContour As Object
        Dim objProfileComponent As Object
        Dim objPosition As New ICAOCommon.ICPosition
        
        'Element shapes Are added To the shape history of the group
        objShapeHistory = objSceneUtils.GetShapeHistory(objParent)
        objComponent = objShapeHistory.Shapes(IronCADCOMInterop.EyeShapeTypes.eyeShapeRevolve).Add
        If objStandard.ShapeType = 1 Then
            objComponent.Name = My.Resources.IDS_SN_WTEE
        Else
            objComponent.Name = My.Resources.IDS_SN_MTEE
        End If
        objPosition.Shape = objComponent
        objPosition.SetAnchorPosition
        objPosition.SetShapePosition
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).count = 0) Then
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Add
        Else
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Item(1)
        End If
        'change Value of variable
        objBlockComponent.Variable(IronCADCOMInterop.EyeSolidComponentVariables.eyeSolidComponentVariableSweepLength).Value = dblLength
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).count = 0) Then
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Add
        Else
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Item(1)
        End If
        
        objProfileContour = objProfileComponent.Profile.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfileContour).Add
        objProfileContour.SetStartPoint(-dblWebThickness / 2, -dblDepth / 2)
        objProfileContour.AddLineTo(dblWebThickness / 2, -dblDepth / 2)
        objProfileContour.AddLineTo(dblWebThickness / 2, dblDepth / 2 - dblFlangeThickness)
        objProfileContour.AddLineTo(dblFlangeWidth / 2, dblDepth / 2 - dblFlangeThickness)
        objProfileContour.AddLineTo(dblFlangeWidth / 2, dblDepth / 2)
        objProfileContour.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2)
        objProfileContour.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2 - dblFlangeThickness)
        objProfileContour.AddLineTo(-dblWebThickness / 2, dblDepth / 2 - dblFlangeThickness)
        objProfileContour.AddLineTo(-dblWebThickness / 2, -dblDepth / 2)
        'add fillets
        objProfileContour.AddFilletAt(3, dblFilletRadius)
        ' Only two fillets, both of dblFilletRadius, at positions 3 and 9.
        objProfileContour.AddFilletAt(9, dblFilletRadius)
        
        objPosition = Nothing
    End Sub
    
    '--- Create S Tee
    Public Sub CreateSTeeShape(ByRef objParent As Object, _
                               ByRef objStandard As ICAOStandard.BeamStandards, _
                               ByRef dblLength As Double, _
                               ByRef dblDepth As Double, _
                               ByRef dblWebThickness As Double, _
                               ByRef dblFlangeWidth As Double, _
                               ByRef dblFlangeThickness As Double, _
                               ByRef dblGrip As Double, _
                               ByRef dblFilletRadius As Double)

        ' Builds an S tee: the top half of CreateSShape's outline, with the same dSlope formula
        ' and 1-in-6 flange slope, and a stem running down to y = -D/2.
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objShapeHistory As Object
        Dim objComponent As Object
        Dim objBlockComponent As Object
        Dim objProfileContour As Object
        Dim objProfileComponent As Object
        Dim objPosition As New ICAOCommon.ICPosition
        Dim dSlope As Double

        'Element shapes Are added To the shape history of the group
        objShapeHistory = objSceneUtils.GetShapeHistory(objParent)
        objComponent = objShapeHistory.Shapes(IronCADCOMInterop.EyeShapeTypes.eyeShapeRevolve).Add
        objComponent.Name = My.Resources.IDS_SN_STEE
        objPosition.Shape = objComponent
        objPosition.SetAnchorPosition
        objPosition.SetShapePosition
        
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).count = 0) Then
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Add
        Else
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Item(1)
        End If
        'change Value of variable
        objBlockComponent.Variable(IronCADCOMInterop.EyeSolidComponentVariables.eyeSolidComponentVariableSweepLength).Value = dblLength
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).count = 0) Then
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Add
        Else
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Item(1)
        End If
        
        objProfileContour = objProfileComponent.Profile.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfileContour).Add
        dSlope = ((dblFlangeWidth / 2) - (dblWebThickness / 2)) / 2 * (1 / 6)
        objProfileContour.SetStartPoint(-dblWebThickness / 2, -dblDepth / 2)
        objProfileContour.AddLineTo(dblWebThickness / 2, -dblDepth / 2)
        ' The stem meets the flange at root thickness tf + dSlope, and the flange tip at x = ±B/2
        ' has thickness tf - dSlope. Example: B 4, tw 0.4 and tf 0.5 give a root of 0.65 and a tip
        ' of 0.35.
        objProfileContour.AddLineTo(dblWebThickness / 2, dblDepth / 2 - (dblFlangeThickness + dSlope))
        objProfileContour.AddLineTo(dblFlangeWidth / 2, dblDepth / 2 - (dblFlangeThickness - dSlope))
        objProfileContour.AddLineTo(dblFlangeWidth / 2, dblDepth / 2)
        objProfileContour.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2)
        objProfileContour.AddLineTo(-dblFlangeWidth / 2, dblDepth / 2 - (dblFlangeThickness - dSlope))
        objProfileContour.AddLineTo(-dblWebThickness / 2, dblDepth / 2 - (dblFlangeThickness + dSlope))
        objProfileContour.AddLineTo(-dblWebThickness / 2, -dblDepth / 2)
        'add fillets
        objProfileContour.AddFilletAt(3, dblFilletRadius)
        ' Only the two fillets of dblFilletRadius; unlike CreateSShape, no fillets of half the tip
        ' thickness are added.
        objProfileContour.AddFilletAt(9, dblFilletRadius)
        
        objPosition = Nothing
    End Sub
    
    '--- Create Angle
    Public Function CreateAngle(ByRef objParent As Object, _
                                ByRef objStandard As ICAOStandard.BeamStandards, _
                                ByRef dblLength As Double, _
                                ByRef dblHeight As Double, _
                                ByRef dblWidth As Double, _
                                ByRef dblThickness As Double, _
                                ByRef dblFilletRadius As Double) As Object

        ' Builds an L element and returns it for the combo and double-angle builders to move. Each
        ' leg is centred on its own axis line: the horizontal leg spans y = ±t/2 and runs to x =
        ' dblWidth - t/2, and the vertical leg spans x = ±t/2 and runs to y = dblHeight - t/2, so
        ' the two leg centre lines cross at the origin. Example: width 4, height 3 and t 0.5 put
        ' the leg ends at x = 3.75 and y = 2.75.
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objShapeHistory As Object
        Dim objComponent As Object
        Dim objBlockComponent As Object
        Dim objProfileContour As Object
        Dim objProfileComponent As Object
        Dim objPosition As New ICAOCommon.ICPosition
        
        'Element shapes Are added To the shape history of the group
        objShapeHistory = objSceneUtils.GetShapeHistory(objParent)
        objComponent = objShapeHistory.Shapes(IronCADCOMInterop.EyeShapeTypes.eyeShapeRevolve).Add
        objComponent.Name = My.Resources.IDS_SN_ANGLE
        objPosition.Shape = objComponent
        objPosition.SetAnchorPosition
        objPosition.SetShapePosition
        
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).count = 0) Then
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Add
        Else
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Item(1)
        End If
        'change Value of variable
        objBlockComponent.Variable(IronCADCOMInterop.EyeSolidComponentVariables.eyeSolidComponentVariableSweepLength).Value = dblLength
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).count = 0) Then
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Add
        Else
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Item(1)
        End If
        
        objProfileContour = objProfileComponent.Profile.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfileContour).Add
        objProfileContour.SetStartPoint(-dblThickness / 2, -dblThickness / 2)
        objProfileContour.AddLineTo(dblWidth - dblThickness / 2, -dblThickness / 2)
        objProfileContour.AddLineTo(dblWidth - dblThickness / 2, dblThickness / 2)
        objProfileContour.AddLineTo(dblThickness / 2, dblThickness / 2)
        objProfileContour.AddLineTo(dblThickness / 2, dblHeight - dblThickness / 2)
        objProfileContour.AddLineTo(-dblThickness / 2, dblHeight - dblThickness / 2)
        objProfileContour.AddLineTo(-dblThickness / 2, -dblThickness / 2)
        'add fillets
        objProfileContour.AddFilletAt(4, dblFilletRadius)
        objPosition = Nothing
        CreateAngle = objComponent
    End Function
    
    '--- Create Double Angle shape.
    '--- The width Is horizontal And the height Is vertical
    Public Sub CreateDoubleAngle(ByRef objParent As Object, _
                                 ByRef objStandard As ICAOStandard.BeamStandards, _
                                 ByRef dblLength As Double, _
                                 ByRef dblHeight As Double, _
                                 ByRef dblWidth As Double, _
                                 ByRef dblThickness As Double, _
                                 ByRef dblFilletRadius As Double)
        ' Builds two angles, offset by plus and minus the thickness and turned differently.
        ' CreateBeam passes X as dblHeight and Y as dblWidth for all three double-angle types.
        Dim objUnitsUtils As New ICAOCommon.UnitUtils
        Dim objComponent1 As Object
        Dim objComponent2 As Object
        Dim dblDimension As Double
        
        ' The first angle gets height and width swapped, so its legs trade lengths before the
        ' -PI/2 turn applied below.
        objComponent1 = CreateAngle(objParent, objStandard, dblLength, dblWidth, dblHeight, dblThickness, dblFilletRadius)
        Dim objPosition1 As New ICAOCommon.ICPosition
        objPosition1.Shape = objComponent1
        ' A shift of +t converted from inches to metres; for example, t 0.5 gives +0.5 in before
        ' conversion.
        dblDimension = objUnitsUtils.ConvertUnits(objPage, dblThickness, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_INCH, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER)
        objPosition1.Shift(dblDimension, 0, 0, False)
        objPosition1.Rotate(3, -PI / 2)

        ' The second angle keeps the given order, is shifted by -t and is given a half turn.
        objComponent2 = CreateAngle(objParent, objStandard, dblLength, dblHeight, dblWidth, dblThickness, dblFilletRadius)
        Dim objPosition2 As New ICAOCommon.ICPosition
        objPosition2.Shape = objComponent2
        dblDimension = objUnitsUtils.ConvertUnits(objPage, -dblThickness, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_INCH, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER)
        objPosition2.Shift(dblDimension, 0, 0, False)
        objPosition2.Rotate(3, PI)

    End Sub

    '--- Create Pipes
    Public Sub CreatePipe(ByRef objParent As Object, _
                          ByRef objStandard As ICAOStandard.BeamStandards, _
                          ByRef dblLength As Double, _
                          ByRef dblOutsideDiameter As Double, _
                          ByRef dblInsideDiameter As Double, _
                          ByRef dblThickness As Double)

        ' Builds a pipe element whose profile holds two concentric circle contours centred on the
        ' origin: first radius dblOutsideDiameter / 2, then dblInsideDiameter / 2. Example:
        ' diameters 4.5 and 4.026 give radii 2.25 and 2.013.
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objShapeHistory As Object
        Dim objComponent As Object
        Dim objBlockComponent As Object
        Dim objProfileContour As Object
        Dim objProfileComponent As Object
        Dim objProfile As Object
        Dim objPosition As New ICAOCommon.ICPosition

        'Element shapes Are added To the shape history of the group
        objShapeHistory = objSceneUtils.GetShapeHistory(objParent)
        objComponent = objShapeHistory.Shapes(IronCADCOMInterop.EyeShapeTypes.eyeShapeRevolve).Add
        ' ShapeType 1, 2 or 3 picks one of three name resources; any other value leaves the
        ' default name.
        Select Case objStandard.ShapeType
            Case 1
                objComponent.Name = My.Resources.IDS_SN_PIPE_STANDARD
            Case 2
                objComponent.Name = My.Resources.IDS_SN_PIPE_DOUBLE
            Case 3
                objComponent.Name = My.Resources.IDS_SN_PIPE_DOUBLEEXTRA
        End Select
        objPosition.Shape = objComponent
        objPosition.SetAnchorPosition
        objPosition.SetShapePosition
        
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).count = 0) Then
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Add
        Else
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Item(1)
        End If
        'change Value of variable
        objBlockComponent.Variable(IronCADCOMInterop.EyeSolidComponentVariables.eyeSolidComponentVariableSweepLength).Value = dblLength
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).count = 0) Then
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Add
        Else
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Item(1)
        End If
        
        objProfile = objProfileComponent.Profile
        objProfileContour = objProfile.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfileContour).Add
        objProfileContour.SetStartPoint(0, 0)
        objProfileContour.AddEllipse(0, 0, dblOutsideDiameter / 2)

        ' The inner circle is a second contour in the same profile, as the inner rectangle is in
        ' CreateTubing; both share the centre, so the inside diameter must be below the outside
        ' diameter for the inner circle to lie within the outer one.
        objProfileContour = objProfile.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfileContour).Add
        objProfileContour.SetStartPoint(0, 0)
        objProfileContour.AddEllipse(0, 0, dblInsideDiameter / 2)
        objPosition = Nothing
    End Sub
    
    '--- Create Square and Rectangular Tubing
    ' positioned with height Is vertical and width Is horizontal
    Public Sub CreateTubing(ByRef objParent As Object, _
                            ByRef objStandard As ICAOStandard.BeamStandards, _
                            ByRef dblLength As Double, _
                            ByRef dblHeight As Double, _
                            ByRef dblWidth As Double, _
                            ByRef dblThickness As Double)

        ' Builds square or rectangular tubing: an outer rectangle dblWidth by dblHeight centred on
        ' the origin and an inner rectangle inset by dblThickness on every side, each with four
        ' corner fillets of radius dblThickness. Example: 4 by 2 with t 0.25 gives an outer
        ' rectangle at x = ±2, y = ±1 and an inner one at x = ±1.75, y = ±0.75. Twice the
        ' thickness must stay below both width and height, or the inner rectangle collapses or
        ' turns inside out.
        Dim objSceneUtils As New ICAOCommon.SceneUtils
        Dim objShapeHistory As Object
        Dim objComponent As Object
        Dim objBlockComponent As Object
        Dim objProfileContour As Object
        Dim objProfileComponent As Object
        Dim objProfile As Object
        Dim objInnerContour As Object
        Dim objPosition As New ICAOCommon.ICPosition

        'Element shapes Are added To the shape history of the group

        objShapeHistory = objSceneUtils.GetShapeHistory(objParent)
        objComponent = objShapeHistory.Shapes(IronCADCOMInterop.EyeShapeTypes.eyeShapeRevolve).Add
        ' Square and rectangular tubing share all geometry; only the element name differs.
        If objStandard.BeamType = ICAOStandard.BeamStandards.BeamTypes.eyeSquareTubing Then
            objComponent.Name = My.Resources.IDS_SN_SQUARETUBING
        Else
            objComponent.Name = My.Resources.IDS_SN_RECTTUBING
        End If
        objPosition.Shape = objComponent
        objPosition.SetAnchorPosition
        objPosition.SetShapePosition
        
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).count = 0) Then
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Add
        Else
            objBlockComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeSolid).Item(1)
        End If
        'change Value of variable
        objBlockComponent.Variable(IronCADCOMInterop.EyeSolidComponentVariables.eyeSolidComponentVariableSweepLength).Value = dblLength
        If (objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).count = 0) Then
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Add
        Else
            objProfileComponent = objComponent.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfile).Item(1)
        End If
        
        objProfile = objProfileComponent.Profile
        objProfileContour = objProfile.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfileContour).Add
        objProfileContour.SetStartPoint(-dblWidth / 2, -dblHeight / 2)
        objProfileContour.AddLineTo(dblWidth / 2, -dblHeight / 2)
        objProfileContour.AddLineTo(dblWidth / 2, dblHeight / 2)
        objProfileContour.AddLineTo(-dblWidth / 2, dblHeight / 2)
        objProfileContour.AddLineTo(-dblWidth / 2, -dblHeight / 2)
        
        objInnerContour = objProfile.Components(IronCADCOMInterop.EyeShapeComponentTypes.eyeShapeComponentTypeProfileContour).Add
        ' Each inner corner is moved inwards by dblThickness in both x and y, so the wall
        ' thickness is the same on all four sides.
        objInnerContour.SetStartPoint(-dblWidth / 2 + dblThickness, -dblHeight / 2 + dblThickness)
        objInnerContour.AddLineTo(dblWidth / 2 - dblThickness, -dblHeight / 2 + dblThickness)
        objInnerContour.AddLineTo(dblWidth / 2 - dblThickness, dblHeight / 2 - dblThickness)
        objInnerContour.AddLineTo(-dblWidth / 2 + dblThickness, dblHeight / 2 - dblThickness)
        objInnerContour.AddLineTo(-dblWidth / 2 + dblThickness, -dblHeight / 2 + dblThickness)
        
        'Add fillets
        'outer contour
        objProfileContour.AddFilletAt(1, dblThickness)
        ' Fillets go at positions 1, 3, 5 and 7 of the four-segment outer rectangle, and the inner
        ' contour gets the same positions below. The radius equals the wall thickness, not a table
        ' radius.
        objProfileContour.AddFilletAt(3, dblThickness)
        objProfileContour.AddFilletAt(5, dblThickness)
        objProfileContour.AddFilletAt(7, dblThickness)
        'inner contour
        objInnerContour.AddFilletAt(1, dblThickness)
        objInnerContour.AddFilletAt(3, dblThickness)
        objInnerContour.AddFilletAt(5, dblThickness)
        objInnerContour.AddFilletAt(7, dblThickness)

        objPosition = Nothing

    End Sub
End Module
