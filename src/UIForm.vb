' Lets the user pick a steel section family, a sub-type, a designation and a length, then creates
' a beam in the scene or changes an existing one. Each family option writes the family into both
' cPosition and objStandard and picks a preview image index. It then either reloads the
' designation list at once or checks the first sub-type button, whose handler sets ShapeType and
' does the reload. Picking a designation redraws the preview with dimension text, and the length
' is typed into txtLength, which an ExpressionServer evaluates and range-checks through its
' events. InitializeServer must run before the form loads, because Load enables the server. On OK
' the length is validated first, and only then is the beam built, rebuilt or resized and the form
' closed.
Imports ICAOCommon
Imports ICAOStandard
Imports ICAOExpression
Imports IronCADCOMInterop

''' <summary>
''' Friend, so only code in the same assembly can show it; the two Public fields let that code
''' preset the beam selection before the form loads.
''' </summary>
Friend Class UIForm
#Region "[ FIELDS ]"

    ''' <summary>
    ''' Carries the BeamType used when dimension text is drawn on the preview; every family handler
    ''' keeps it equal to objStandard.BeamType. It is made on Load only if still Nothing, and
    ''' dropped on Cancel, OK and close.
    ''' </summary>
    Public cPosition As TextPosition
    ''' <summary>
    ''' Holds the current selection (BeamType, ShapeType, DesignationString) and is handed to
    ''' FillComboBox, DrawDynamicText and CreateBeam. On OK its values are compared with the saved
    ''' old beam values to choose between resizing and rebuilding.
    ''' </summary>
    Public objStandard As BeamStandards

    ' Expression object
    Dim WithEvents m_cExpressionServer As ExpressionServer

    ''' <summary>
    ''' While True, the option handlers and the designation handler return at once, so controls can
    ''' be set without reloading the list or redrawing the preview.
    ''' </summary>
    Dim m_bInitialzing As Boolean

    ''' <summary>
    ''' Index into ImageList for the preview background, set by each family handler: 0 is shared by
    ''' W/M shapes and HP shapes, and the others run from 1 to 16. It is read only when a
    ''' designation is picked.
    ''' </summary>
    Dim m_imageNumber As Integer

#End Region

#Region "[ METHODS ]"

    ''' <summary>
    ''' Field FIELD_LENGTH, named "L", is bound to txtLength. Every other place in this form refers
    ''' to the length by that ID.
    ''' </summary>
    Sub InitializeServer()

        ' Create an instance of the expression tool
        m_cExpressionServer = New ExpressionServer

        ' Uses the host application's dialog precision, so the length field shows values with the
        ' same precision setting as the host's own dialogs.
        m_cExpressionServer.Precision = objPage.Application.DialogPrecision

        ' Add fields to the server
        m_cExpressionServer.AddField(txtLength, FIELD_LENGTH, "L")

        ' Initialize fields to some resonable values
        m_cExpressionServer.FieldValue(FIELD_LENGTH) = 5#

    End Sub

    ''' <summary>
    ''' UserID is the ID given to AddField. FIELD_LENGTH is the only field registered here.
    ''' </summary>
    Public Overloads Function GetFieldValue(ByRef UserID As Integer) As Double

        ' Get the value from the expression server
        GetFieldValue = m_cExpressionServer.FieldValue(UserID)

    End Function

    ''' <summary>
    ''' Writes through the server under UserID; for FIELD_LENGTH that is the field bound to
    ''' txtLength. Both arguments are ByRef but neither is changed here.
    ''' </summary>
    Public Overloads Sub SetFieldValue(ByRef UserID As Integer, ByRef Value As Double)

        ' Set the value in the expression server
        m_cExpressionServer.FieldValue(UserID) = Value

    End Sub

#End Region

#Region "[ EVENT PROCEDURES ]"

    ''' <summary>
    ''' Order matters: the font and captions are set first, then the shared objects are made if
    ''' missing, then the form is placed, and the server is enabled last. m_cExpressionServer must
    ''' already exist, or the Enabled line throws.
    ''' </summary>
    Private Sub UIForm_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load

        Dim objDialog As DialogUtils = New DialogUtils
        Dim SystemUtils As ICSystemUtils = New ICSystemUtils

        Dim Left, Top As Integer

        ' Change dialog font via Windows system
        SystemUtils.SetDefaultSystemFont(Me, True)

        ' Set text for controls in the form
        SetTextForControls()

        ' If the screen coordinates are not defined yet, create a new instance
        If cPosition Is Nothing Then
            ' Made here only when the caller left it as Nothing, so a preset object is kept as it
            ' was passed in.
            cPosition = New TextPosition
        End If

        ' Same rule as cPosition: a BeamStandards preset by the caller is kept, otherwise a
        ' default one is made.
        If objStandard Is Nothing Then
            objStandard = New BeamStandards
        End If

        ' Read initial position from custom IO
        objDialog.GetStartPosition(DialogUtils.ICToolDialogs.DLG_BEAM, Left, Top)

        ' Left and Top are whatever GetStartPosition put in them; they start at 0, so the form
        ' would sit at the screen's top-left corner if nothing was written.
        Me.Top = Top
        Me.Left = Left

        ' Enabled only after the form is placed and captioned, just before it is shown.
        m_cExpressionServer.Enabled = True

    End Sub

    ''' <summary>
    ''' Runs after Cancel, after OK and when the window is closed directly. The position is saved
    ''' here so the next Load's GetStartPosition can reopen the dialog at the same spot.
    ''' </summary>
    Sub UIForm_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) _
            Handles Me.FormClosed


        Dim objDialog As New DialogUtils

        objDialog.SetStartPosition(DialogUtils.ICToolDialogs.DLG_BEAM, Me.Left, Me.Top)

        cPosition = Nothing
        objStandard = Nothing

        ' After this the server is gone, which is why txtLength_Validating checks for Nothing
        ' before using it.
        m_cExpressionServer = Nothing

    End Sub

    ''' <summary>
    ''' Closes without touching the scene; the two fields are cleared here and again in FormClosed.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click

        'UPGRADE_NOTE: Object cPosition may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        cPosition = Nothing
        'UPGRADE_NOTE: Object objStandard may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        objStandard = Nothing

        ' Close the dialog box
        Me.Close()

    End Sub

    ''' <summary>
    ''' Validates the length, then takes one of three paths: resize the old beam in place, delete
    ''' and recreate it, or create a new beam. The form closes only when validation passed;
    ''' otherwise it stays open with focus in txtLength.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOK.Click

        ' Late-bound handles: objShape03 is a shape history, objShape05 the drop parent's built
        ' shape, and objShape02 a layout shape of the old beam.
        Dim objShape02, objShape03, objShape05 As Object

        Dim objCustomProperty As Object

        ' The converted length; source and target units are both metres, so it equals the field
        ' value. For example, 6.5 in the field gives fltOut 6.5.
        Dim fltOut As Double

        Dim sDisplay As String

        ' Both helpers are local and live only for this click.
        Dim SceneUtils As ICAOCommon.SceneUtils = New SceneUtils
        Dim UnitUtils As UnitUtils = New ICAOCommon.UnitUtils


        ' From here on, a failing call is skipped and the following statements still run.
        ' Err.Number is checked only once, straight after ValidateChildren.
        On Error Resume Next

        ' ValidateChildren raises txtLength_Validating, so the length expression is evaluated before
        ' FieldValue(FIELD_LENGTH) is read below. It returns False when the length is refused.
        Dim bValid As Boolean = Me.ValidateChildren()

        ' Both tests are needed: bValid is False when txtLength_Validating set Cancel, and
        ' Err.Number is nonzero when ValidateChildren itself raised an error that Resume Next
        ' swallowed.
        If bValid And Err.Number = 0 Then

            ' EditingBeam and the old values compared below are not set in this form; they
            ' describe the beam that was opened for editing.
            If EditingBeam Then

                ' Only when the family, sub-type and designation are all unchanged is the beam
                ' resized in place; any difference takes the rebuild branch.
                If intOldBeamType = objStandard.BeamType AndAlso intOldShapeType = objStandard.ShapeType AndAlso strOldDesignation = objStandard.DesignationString Then

                    ' With the old length 5 and the field at 5, nothing is changed and the form
                    ' just closes; with the field at 6, the layout shapes get 6.
                    If dblOldLength <> m_cExpressionServer.FieldValue(FIELD_LENGTH) Then

                        ' layout length is different
                        sDisplay = My.Resources.IDS_SB_CHANGING_LENGTH
                        ' Shows a status message while the shapes are rewritten.
                        SetDisplayText(sDisplay)

                        ' The first built shape under the drop parent's history is kept so it can
                        ' be refreshed after the layout change.
                        objShape03 = SceneUtils.GetShapeHistory(objDropParent)
                        objShape05 = objShape03.Shapes(EyeShapeTypes.eyeShapeBuilt).Item(1)

                        ' objShape03 now points to the old beam's history, and the layout count
                        ' check further down reads this history, not the drop parent's.
                        objShape03 = SceneUtils.GetShapeHistory(OldBeam)
                        objShape02 = objShape03.Shapes(EyeShapeTypes.eyeShapeLayout).Item(1)

                        ' The length is stored in the first custom-property component of the first
                        ' layout shape.
                        objCustomProperty = objShape02.Components(EyeShapeComponentTypes.eyeCustomPropertyComponent).Item(1)

                        ' The length field and the custom variable both hold metres.
                        fltOut = UnitUtils.ConvertUnits(objPage, m_cExpressionServer.FieldValue(FIELD_LENGTH), ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER, ICAOCommon.UnitUtils.ICUnit.IC_UNIT_METER)

                        ' eyeCustomVariable1 is the variable that receives the new length.
                        objCustomProperty.Variable(EyeSolidComponentVariables.eyeCustomVariable1).Value = fltOut
                        objShape02.Update()
                        objShape02.ResetSizeBox()

                        ' Exactly two layout shapes means the second gets the same length too;
                        ' with one, objShape02 stays on the first, and with three or more only the
                        ' first is written.
                        If objShape03.Shapes(EyeShapeTypes.eyeShapeLayout).count = 2 Then

                            objShape02 = objShape03.Shapes(EyeShapeTypes.eyeShapeLayout).Item(2)
                            objCustomProperty = objShape02.Components(EyeShapeComponentTypes.eyeCustomPropertyComponent).Item(1)
                            objCustomProperty.Variable(EyeSolidComponentVariables.eyeCustomVariable1).Value = fltOut

                        End If

                        ' Refreshes whichever layout shape objShape02 now holds, which is the
                        ' second when it exists and otherwise the first again.
                        objShape02.Update()
                        objShape02.ResetSizeBox()

                        ' The drop parent's built shape is refreshed after the layout variables
                        ' are written, then the whole page.
                        objShape05.Update()
                        objShape05.ResetSizeBox()

                        objPage.Update()

                    End If

                Else

                    ' Remove the old shape group from IronCAD
                    'UPGRADE_NOTE: Object OldShape may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
                    DeleteShape(OldBeam)

                    ' objStandard already holds the new family, sub-type and designation, so the
                    ' replacement is built from the current selection.
                    CreateBeam(objStandard)

                End If

            Else

                ' Not editing: a new beam is built from the current selection.
                CreateBeam(objStandard)

            End If

            'UPGRADE_NOTE: Object cPosition may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            cPosition = Nothing
            'UPGRADE_NOTE: Object objStandard may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            objStandard = Nothing

            UnitUtils = Nothing

            ' Close raises FormClosed, which saves the position and drops the server.
            Me.Close()

        End If

        ' Restores normal error handling on every path, including the one where validation failed.
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Rebuilds the preview: copies the family image chosen by m_imageNumber, stores the picked
    ''' designation, draws the dimension text on the copy and swaps it into PictureBox.
    ''' </summary>
    Private Sub cboDesignation_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles cboDesignation.SelectedIndexChanged

        ' Solid blue brush, ARGB (0, 0, 255), used for the dimension text.
        Dim objBrush As System.Drawing.SolidBrush
        Dim objGraphics As System.Drawing.Graphics
        ' objOldBitmap keeps the image being replaced so it can be disposed after the swap.
        Dim objBitmap, objOldBitmap As System.Drawing.Image

        If Not m_bInitialzing Then

            ' Create the graphics object
            objBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(0, 0, 255))

            ' Create a bitmap copyt of the bitmap stored on the image list control
            'UPGRADE_NOTE: Object objBitmap may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            objBitmap = New System.Drawing.Bitmap(ImageList.Images(m_imageNumber))

            ' Get a new graphics object
            'UPGRADE_NOTE: Object objGraphics may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            objGraphics = System.Drawing.Graphics.FromImage(objBitmap)

            ' Store the selected designation
            objStandard.DesignationString = cboDesignation.SelectedItem.ToString

            ' Draw the dimension text on the image
            DrawDynamicText(objGraphics, objBrush, objUIForm.PictureBox.Font, cPosition, objStandard)

            ' Assign the bitmap - free up the resources, remove the old image
            objOldBitmap = PictureBox.Image
            ' The new image is assigned before the old one is disposed, so PictureBox never holds
            ' a disposed image.
            PictureBox.Image = objBitmap

            ' The brush, graphics and previous bitmap are released here. The new bitmap is not,
            ' because PictureBox now displays it.
            objBrush.Dispose()
            objGraphics.Dispose()
            If objOldBitmap IsNot Nothing Then objOldBitmap.Dispose()

        End If


    End Sub

    ''' <summary>
    ''' Only informs the user; the field's value is not changed here.
    ''' </summary>
    Private Sub m_cExpressionServer_CircularDependency(ByRef Field As Object, ByRef UserID As Integer) Handles m_cExpressionServer.CircularDependency

        ' Alert the user
        MessageBox.Show(My.Resources.IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, _
        MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Shows the description the server supplies for a dependent field that failed to evaluate.
    ''' </summary>
    Private Sub m_cExpressionServer_DependentFieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.DependentFieldEvaluationFailed

        ' Warn the user
        MessageBox.Show(ErrorDescription, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Range check shared by both evaluation-passed events. Only FIELD_LENGTH is checked, so any
    ''' other ID passes. A length of 0 or -2 is refused, with one message box per refusal, and 0.001
    ''' is accepted.
    ''' </summary>
    Private Function IsValueOK(ByRef UserID As Integer, ByRef Value As Double) As Boolean

        ' Assume the value is OK
        Dim bReturn As Boolean = True

        ' Determine if the value is syntaxically correct
        Select Case UserID

            Case FIELD_LENGTH ' Length must be greater than zero
                If (Value <= 0#) Then
                    MessageBox.Show(My.Resources.IDS_MB_EXPRESSION_ERROR_LENGTH, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    bReturn = False
                End If

        End Select

        ' Return result
        IsValueOK = bReturn

    End Function

    ''' <summary>
    ''' The result goes back to the server through the ByRef ValueOK.
    ''' </summary>
    Private Sub m_cExpressionServer_DependentFieldEvaluationPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.DependentFieldEvaluationPassed

        ' Determine if the value is syntaxically correct
        ValueOK = Me.IsValueOK(UserID, Value)

    End Sub

    ''' <summary>
    ''' Same check as for dependent fields, so a directly typed length and a length reached through
    ''' another field follow the same rule.
    ''' </summary>
    Private Sub m_cExpressionServer_FieldEvaluatedPassed(ByRef Field As Object, ByRef UserID As Integer, ByRef Value As Double, ByRef ValueOK As Boolean) Handles m_cExpressionServer.FieldEvaluatedPassed

        ' Determine if the value is syntaxically correct
        ValueOK = Me.IsValueOK(UserID, Value)

    End Sub

    ''' <summary>
    ''' Shows the server's own description when the typed expression cannot be evaluated.
    ''' </summary>
    Private Sub m_cExpressionServer_FieldEvaluationFailed(ByRef Field As Object, ByRef UserID As Integer, ByRef ErrorDescription As String) Handles m_cExpressionServer.FieldEvaluationFailed

        ' Warn the user
        MessageBox.Show(ErrorDescription, My.Resources.IDS_MB_EXPRESSION_ERROR_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub m_cExpressionServer_FieldFlagImplemented(ByRef Field As Object, ByRef UserID As Integer, ByRef Flag As Integer) Handles m_cExpressionServer.FieldFlagImplemented

        ' Don't care about flags for this server

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on uncheck, so work is done only when the button becomes checked.
    ''' ShapeType becomes 1 only for the four families listed; for any other family it is left as it
    ''' was. The dimensions table and list are reloaded in either case.
    ''' </summary>
    Private Sub optSpecificType1_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optSpecificType1.CheckedChanged
        If m_bInitialzing Then Return
        If eventSender.Checked Then
            Select Case True
                Case optWMShapes.Checked
                    objStandard.ShapeType = 1
                Case optChannels.Checked
                    objStandard.ShapeType = 1
                Case optWMTees.Checked
                    objStandard.ShapeType = 1
                Case optPipe.Checked
                    objStandard.ShapeType = 1
            End Select
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If
    End Sub

    ''' <summary>
    ''' Same as the first sub-type button, with ShapeType 2.
    ''' </summary>
    Private Sub optSpecificType2_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optSpecificType2.CheckedChanged
        If m_bInitialzing Then Return
        If eventSender.Checked Then
            Select Case True
                Case optWMShapes.Checked
                    objStandard.ShapeType = 2
                Case optChannels.Checked
                    objStandard.ShapeType = 2
                Case optWMTees.Checked
                    objStandard.ShapeType = 2
                Case optPipe.Checked
                    objStandard.ShapeType = 2
            End Select
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If
    End Sub

    ''' <summary>
    ''' Visible only for Pipe, so ShapeType 3 is set with no family test.
    ''' </summary>
    Private Sub optSpecificType3_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optSpecificType3.CheckedChanged
        If m_bInitialzing Then Return
        If eventSender.Checked Then
            objStandard.ShapeType = 3
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If
    End Sub

    ''' <summary>
    ''' Clearing all three sub-type buttons and then checking the first makes optSpecificType1 raise
    ''' CheckedChanged even when it was already checked. That handler then sets ShapeType 1 and
    ''' reloads the list. BeamType is set before that, so the sub-type handler sees the new family.
    ''' Visible gets 1 or 0, which convert to True or False.
    ''' </summary>
    Private Sub optWMShapes_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optWMShapes.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 1
            optSpecificType2.visible = 1
            optSpecificType3.visible = 0

            optSpecificType1.text = My.Resources.IDS_DG_OPT_WMSHAPES_WSHAPES_CAPTION
            optSpecificType2.text = My.Resources.IDS_DG_OPT_WMSHAPES_MSHAPES_CAPTION

            m_imageNumber = 0
            cPosition.BeamType = BeamStandards.BeamTypes.eyeW
            objStandard.BeamType = BeamStandards.BeamTypes.eyeW
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            optSpecificType1.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Families without sub-types hide and clear all three buttons. The unchecks do no work,
    ''' because those handlers act only on a checked button, so ShapeType 0 and the reload happen
    ''' here directly.
    ''' </summary>
    Private Sub optSShapes_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optSShapes.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 1
            cPosition.BeamType = BeamStandards.BeamTypes.eyeS
            objStandard.BeamType = BeamStandards.BeamTypes.eyeS
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    ''' <summary>
    ''' Same steps as S shapes; its preview uses image 0, the same one as W/M shapes.
    ''' </summary>
    Private Sub optHPShapes_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optHPShapes.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 0
            cPosition.BeamType = BeamStandards.BeamTypes.eyeHP
            objStandard.BeamType = BeamStandards.BeamTypes.eyeHP
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    ''' <summary>
    ''' Works like W/M shapes: two sub-types are shown, and checking the first sets ShapeType 1 and
    ''' reloads the list. Preview image 2.
    ''' </summary>
    Private Sub optChannels_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optChannels.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 1
            optSpecificType2.visible = 1
            optSpecificType3.visible = 0
            optSpecificType1.text = My.Resources.IDS_DG_OPT_CHANNELS_AMERICAN_CAPTION
            optSpecificType2.text = My.Resources.IDS_DG_OPT_CHANNELS_MISC_CAPTION
            m_imageNumber = 2
            cPosition.BeamType = BeamStandards.BeamTypes.eyeChannel
            objStandard.BeamType = BeamStandards.BeamTypes.eyeChannel
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            optSpecificType1.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' No sub-types; preview image 3 with ShapeType 0.
    ''' </summary>
    Private Sub optComboWShapes_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optComboWShapes.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 3
            cPosition.BeamType = BeamStandards.BeamTypes.eyeComboWShape
            objStandard.BeamType = BeamStandards.BeamTypes.eyeComboWShape
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    ''' <summary>
    ''' No sub-types; preview image 4.
    ''' </summary>
    Private Sub optComboSShapes_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optComboSShapes.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 4
            cPosition.BeamType = BeamStandards.BeamTypes.eyeComboSShape
            objStandard.BeamType = BeamStandards.BeamTypes.eyeComboSShape
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    ''' <summary>
    ''' No sub-types; preview image 5.
    ''' </summary>
    Private Sub optComboTwoChannels_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _
        optComboTwoChannels.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 5
            cPosition.BeamType = BeamStandards.BeamTypes.eyeComboTwoChannels
            objStandard.BeamType = BeamStandards.BeamTypes.eyeComboTwoChannels
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    ''' <summary>
    ''' No sub-types; preview image 6.
    ''' </summary>
    Private Sub optComboAngleChannelLong_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
        Handles optComboAngleChannelLong.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 6
            cPosition.BeamType = BeamStandards.BeamTypes.eyeComboChannelAngleL
            objStandard.BeamType = BeamStandards.BeamTypes.eyeComboChannelAngleL
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    ''' <summary>
    ''' No sub-types; preview image 7.
    ''' </summary>
    Private Sub optComboAngleChannelShort_CheckedChanged(ByVal eventSender As Object, _
        ByVal eventArgs As EventArgs) Handles optComboAngleChannelShort.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 7
            cPosition.BeamType = BeamStandards.BeamTypes.eyeComboChannelAngleS
            objStandard.BeamType = BeamStandards.BeamTypes.eyeComboChannelAngleS
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    ''' <summary>
    ''' Two sub-types as for W/M shapes, with tee captions and preview image 8.
    ''' </summary>
    Private Sub optWMTees_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optWMTees.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 1
            optSpecificType2.visible = 1
            optSpecificType3.visible = 0
            optSpecificType1.text = My.Resources.IDS_DG_OPT_WMTEES_WSHAPES_CAPTION
            optSpecificType2.text = My.Resources.IDS_DG_OPT_WMTEES_MSHAPES_CAPTION
            m_imageNumber = 8
            cPosition.BeamType = BeamStandards.BeamTypes.eyeWT
            objStandard.BeamType = BeamStandards.BeamTypes.eyeWT

            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            optSpecificType1.Checked = True
        End If


    End Sub

    ''' <summary>
    ''' No sub-types; preview image 9.
    ''' </summary>
    Private Sub optSTees_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optSTees.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 9
            cPosition.BeamType = BeamStandards.BeamTypes.eyeST
            objStandard.BeamType = BeamStandards.BeamTypes.eyeST
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    ''' <summary>
    ''' No sub-types; preview image 10.
    ''' </summary>
    Private Sub optAngles_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optAngles.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 10
            cPosition.BeamType = BeamStandards.BeamTypes.eyeL
            objStandard.BeamType = BeamStandards.BeamTypes.eyeL
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    ''' <summary>
    ''' No sub-types; preview image 11.
    ''' </summary>
    Private Sub optDoubleAnglesEqual_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _
    optDoubleAnglesEqual.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 11
            cPosition.BeamType = BeamStandards.BeamTypes.eyeDoubleLEqual
            objStandard.BeamType = BeamStandards.BeamTypes.eyeDoubleLEqual
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    ''' <summary>
    ''' No sub-types; preview image 12.
    ''' </summary>
    Private Sub optDoubleAnglesLong_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
        Handles optDoubleAnglesLong.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 12
            cPosition.BeamType = BeamStandards.BeamTypes.eyeDoubleLLongLeg
            objStandard.BeamType = BeamStandards.BeamTypes.eyeDoubleLLongLeg
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    ''' <summary>
    ''' No sub-types; preview image 13.
    ''' </summary>
    Private Sub optDoubleAnglesShort_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
        Handles optDoubleAnglesShort.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_DESIGNATION_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 13
            cPosition.BeamType = BeamStandards.BeamTypes.eyeDoubleLShortLeg
            objStandard.BeamType = BeamStandards.BeamTypes.eyeDoubleLShortLeg
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    ''' <summary>
    ''' The only family that shows all three sub-types, and the label switches to the nominal
    ''' diameter caption. Checking the first button goes through optSpecificType1, which sets
    ''' ShapeType 1 for Pipe.
    ''' </summary>
    Private Sub optPipe_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optPipe.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DG_LBL_NOMINALDIAMETER_CAPTION
            optSpecificType1.visible = 1
            optSpecificType2.visible = 1
            optSpecificType3.visible = 1
            optSpecificType1.text = My.Resources.IDS_DG_OPT_PIPE_STANDARD_CAPTION
            optSpecificType2.text = My.Resources.IDS_DG_OPT_PIPE_DOUBLE_CAPTION
            optSpecificType3.text = My.Resources.IDS_DG_OPT_PIPE_DOUBLEEXTRA_CAPTION
            m_imageNumber = 14
            cPosition.BeamType = BeamStandards.BeamTypes.eyePipe
            objStandard.BeamType = BeamStandards.BeamTypes.eyePipe
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            optSpecificType1.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' No sub-types; the label uses the nominal size caption, with preview image 15.
    ''' </summary>
    Private Sub optSquareTubing_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optSquareTubing.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DB_LBL_NOMINALSIZE_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 15
            cPosition.BeamType = BeamStandards.BeamTypes.eyeSquareTubing
            objStandard.BeamType = BeamStandards.BeamTypes.eyeSquareTubing
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    ''' <summary>
    ''' Same as square tubing, with preview image 16.
    ''' </summary>
    Private Sub optRectangularTubing_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
        Handles optRectangularTubing.CheckedChanged

        If m_bInitialzing Then Return
        If eventSender.Checked Then
            lblDesignation.text = My.Resources.IDS_DB_LBL_NOMINALSIZE_CAPTION
            optSpecificType1.visible = 0
            optSpecificType2.visible = 0
            optSpecificType3.visible = 0
            optSpecificType1.Checked = False
            optSpecificType2.Checked = False
            optSpecificType3.Checked = False
            m_imageNumber = 16
            cPosition.BeamType = BeamStandards.BeamTypes.eyeRectangularTubing
            objStandard.BeamType = BeamStandards.BeamTypes.eyeRectangularTubing
            objStandard.ShapeType = 0
            objStandard.SetDimensionsTable()
            FillComboBox(objStandard)
        End If

    End Sub

    Private Sub txtLength_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtLength.Enter

        Dim sDisplay As String

        ' This is a patch to initialized the expression server properly. There
        ' is some kind of bug in this which forces me to do this
        m_cExpressionServer.OnFieldGotFocus(FIELD_LENGTH)

        ' Set the help text on the status bar
        sDisplay = My.Resources.IDS_DG_TXT_LENGTH_STATUSBAR
        ' The help text for the length field goes to the status bar.
        SetDisplayText(sDisplay)

    End Sub

    Private Sub cboDesignation_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cboDesignation.Enter

        Dim sDisplay As String

        ' Set the help text on the status bar
        sDisplay = My.Resources.IDS_DG_CBO_DESIGNATION_STATUSBAR
        ' The help text for the designation list goes to the status bar.
        SetDisplayText(sDisplay)
    End Sub

    ''' <summary>
    ''' Each family button shows its own tooltip text on the status bar when it gets focus, so the
    ''' two texts stay the same.
    ''' </summary>
    Private Sub optWMShapes_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optWMShapes.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optWMShapes)
        SetDisplayText(sDisplay)
    End Sub

    Private Sub optSShapes_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optSShapes.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optSShapes)
        SetDisplayText(sDisplay)
    End Sub

    Private Sub optHPShapes_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optHPShapes.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optHPShapes)
        SetDisplayText(sDisplay)

    End Sub

    Private Sub optChannels_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optChannels.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optChannels)
        SetDisplayText(sDisplay)

    End Sub

    Private Sub optComboWShapes_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optComboWShapes.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optComboWShapes)
        SetDisplayText(sDisplay)

    End Sub

    Private Sub optComboSShapes_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optComboSShapes.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optComboSShapes)
        SetDisplayText(sDisplay)

    End Sub

    Private Sub optComboTwoChannels_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optComboTwoChannels.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optComboTwoChannels)
        SetDisplayText(sDisplay)

    End Sub

    Private Sub optComboAngleChannelLong_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optComboAngleChannelLong.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optComboAngleChannelLong)
        SetDisplayText(sDisplay)

    End Sub

    Private Sub optComboAngleChannelShort_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optComboAngleChannelShort.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optComboAngleChannelShort)
        SetDisplayText(sDisplay)

    End Sub

    Private Sub optWMTees_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optWMTees.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optWMTees)
        SetDisplayText(sDisplay)

    End Sub

    Private Sub optSTees_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optSTees.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optSTees)
        SetDisplayText(sDisplay)

    End Sub

    Private Sub optAngles_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optAngles.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optAngles)
        SetDisplayText(sDisplay)
    End Sub

    Private Sub optDoubleAnglesEqual_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optDoubleAnglesEqual.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optDoubleAnglesEqual)
        SetDisplayText(sDisplay)
    End Sub

    Private Sub optDoubleAnglesLong_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optDoubleAnglesLong.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optDoubleAnglesLong)
        SetDisplayText(sDisplay)

    End Sub

    Private Sub optDoubleAnglesShort_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optDoubleAnglesShort.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optDoubleAnglesShort)
        SetDisplayText(sDisplay)

    End Sub

    Private Sub optPipe_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optPipe.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optPipe)
        SetDisplayText(sDisplay)
    End Sub

    Private Sub optSquareTubing_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optSquareTubing.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optSquareTubing)
        SetDisplayText(sDisplay)

    End Sub

    Private Sub optRectangularTubing_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _
        optRectangularTubing.Enter

        Dim sDisplay As String = ToolTip1.GetToolTip(optRectangularTubing)
        SetDisplayText(sDisplay)

    End Sub

    ''' <summary>
    ''' The OK and Cancel buttons have no help text; SetDisplayText is given an empty string in its
    ''' place.
    ''' </summary>
    Private Sub cmdOK_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOK.Enter

        Dim sDisplay As String = ""
        SetDisplayText(sDisplay)
    End Sub

    Private Sub cmdCancel_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Enter

        Dim sDisplay As String = ""
        SetDisplayText(sDisplay)
    End Sub

    ''' <summary>
    ''' Any Cancel already set is discarded, and the result of EvaluateField alone decides it: when
    ''' bAccepted comes back False, Cancel is set and focus stays in txtLength.
    ''' </summary>
    Private Sub txtLength_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtLength.Validating
        ' bAccepted starts False, so Cancel is set unless EvaluateField writes True back into it.
        Dim bAccepted As Boolean
        ' The form may be validated again after it closed and dropped the server.
        If m_cExpressionServer Is Nothing Then Return
        ' Evaluating here makes the field value current before cmdOK_Click reads
        ' FieldValue(FIELD_LENGTH).
        m_cExpressionServer.EvaluateField(FIELD_LENGTH, bAccepted, False)
        eventArgs.Cancel = Not bAccepted
    End Sub

#End Region

End Class
