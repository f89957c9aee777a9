Imports System.Drawing
Imports ICAOStandard
Imports ICAOBeam.My

' The dialog's own jobs: the preview, the length box, the status bar and the remembered position.
Public Class DialogTests

    ' Each family's button, subtypes, and the dimensions its preview labels (DrawDynamicText).
    Private Shared ReadOnly Families As (Button As String, Subtypes As Short(), Labels As String)() = {
        ("optWMShapes", {1S, 2S}, "H1 H2 B T2"), ("optSShapes", {0S}, "H1 H2 B T2 T3"),
        ("optHPShapes", {0S}, "H1 H2 B T2"), ("optChannels", {1S, 2S}, "H1 H2 B T2 T3"),
        ("optComboWShapes", {0S}, "H1 H2 B T2 X Y T1 X2 LineB"), ("optComboSShapes", {0S}, "H1 H2 B T2 T3 X Y T1 X2 LineB"),
        ("optComboTwoChannels", {0S}, "H1 H2 B T2 T3 X Y T1 X2 LineB"), ("optComboAngleChannelLong", {0S}, "H1 H2 B T2 T3 X Y T1"),
        ("optComboAngleChannelShort", {0S}, "H1 H2 B T2 T3 X Y T1 LineB"), ("optWMTees", {1S, 2S}, "H1 H2 B T2"),
        ("optSTees", {0S}, "H1 H2 B T2 T3"), ("optAngles", {0S}, "X Y T1"), ("optDoubleAnglesEqual", {0S}, "X Y T1"),
        ("optDoubleAnglesLong", {0S}, "X Y T1"), ("optDoubleAnglesShort", {0S}, "X Y T1"), ("optPipe", {1S, 2S, 3S}, "X Y T1"),
        ("optSquareTubing", {0S}, "X Y T1"), ("optRectangularTubing", {0S}, "X Y T1")}

    Private Shared Function Places(ByVal intType As Integer) As IEnumerable(Of Point)
        Dim objPosition As New TextPosition With {.BeamType = intType}
        Return Families(intType - 1).Labels.Split(" "c).Select(Function(s)
                                                                   objPosition.BeamDimensionType = [Enum].Parse(GetType(BeamStandards.BeamDimensionTypes), "eye" & s)
                                                                   Return New Point(objPosition.XPos, objPosition.YPos)
                                                               End Function).ToList()
    End Function

    ' The pixels of a label's box (centred and right-aligned labels start up to 12 left of its place).
    Private Shared Function Label(ByVal objImage As Bitmap, ByVal objPlace As Point) As List(Of Color)
        Dim objPixels As New List(Of Color)
        For x = Math.Max(0, objPlace.X - 12) To Math.Min(objImage.Width - 1, objPlace.X + 40)
            For y = objPlace.Y To Math.Min(objImage.Height - 1, objPlace.Y + 14)
                objPixels.Add(objImage.GetPixel(x, y))
            Next
        Next
        Return objPixels
    End Function

    <Fact>
    Public Sub Choosing_a_family_lists_its_designations_and_draws_their_values()
        Dim host As New TestHost
        host.Drop(Sub(f)
                      For intType = 1 To 18
                          For Each intSubtype In Families(intType - 1).Subtypes
                              CType(f.Controls.Find(Families(intType - 1).Button, True)(0), RadioButton).Checked = True
                              If intSubtype > 0 Then CType(f.Controls.Find("optSpecificType" & intSubtype, True)(0), RadioButton).Checked = True
                              Dim objStandard As New BeamStandards With {.BeamType = intType, .ShapeType = intSubtype}
                              objStandard.SetDimensionsTable()
                              Assert.Equal(Enumerable.Range(1, objStandard.Designations).Select(Function(i) objStandard.Designation(i)), f.cboDesignation.Items.Cast(Of String)())
                              Assert.Equal(0, f.cboDesignation.SelectedIndex)
                              Assert.Equal(If(intType = 16, Resources.IDS_DG_LBL_NOMINALDIAMETER_CAPTION, If(intType >= 17, Resources.IDS_DB_LBL_NOMINALSIZE_CAPTION, Resources.IDS_DG_LBL_DESIGNATION_CAPTION)), f.lblDesignation.Text)
                              ' A copy, since the preview releases the picture it replaces.
                              Dim objShown = f.PictureBox.Image
                              Dim objFirst As New Bitmap(objShown)
                              Assert.All(Places(intType), Sub(p) Assert.True(Label(objFirst, p).Any(Function(c) c.B > 160 AndAlso c.R < 128), $"family {intType}: no label at {p}"))
                              f.cboDesignation.SelectedIndex = 1
                              Assert.NotSame(objShown, f.PictureBox.Image)
                              Dim objSecond = CType(f.PictureBox.Image, Bitmap)
                              Assert.Contains(Places(intType), Function(p) Not Label(objFirst, p).SequenceEqual(Label(objSecond, p)))
                          Next
                      Next
                  End Sub)
    End Sub

    ' TextPosition gives every label that a family's preview draws a place on the 150 x 165 picture.
    <Fact>
    Public Sub Every_family_label_has_a_place_on_the_picture()
        For intType = 1 To 18
            Assert.All(Places(intType), Sub(p) Assert.True(p <> Point.Empty AndAlso p.X < 150 AndAlso p.Y < 165, $"family {intType}: {p}"))
        Next
    End Sub

    <Fact>
    Public Sub The_length_box_takes_expressions_and_refuses_what_is_no_length()
        Dim host As New TestHost
        Dim dblValue As Double
        Dim objFocus As Control = Nothing
        host.Drop(Sub(f)
                      f.txtLength.Text = "2*3"
                      Assert.True(f.ValidateChildren())
                      dblValue = f.GetFieldValue(1)
                      For Each strText In {"-2", "2 *", "L+1"}
                          f.txtLength.Text = strText
                          Assert.False(f.ValidateChildren())
                      Next
                      f.txtLength.Focus()
                      f.txtLength.Text = "0"
                      f.cmdOK.Focus()
                      objFocus = f.ActiveControl
                      f.cmdCancel.PerformClick()
                  End Sub)
        Assert.Equal(6.0, dblValue)
        Assert.Equal(4, host.Messages.Count)
        Assert.Equal({Resources.IDS_MB_EXPRESSION_ERROR_LENGTH, Resources.IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY, Resources.IDS_MB_EXPRESSION_ERROR_LENGTH}, {host.Messages(0), host.Messages(2), host.Messages(3)})
        Assert.DoesNotContain(host.Messages(1), {Resources.IDS_MB_EXPRESSION_ERROR_LENGTH, Resources.IDS_MB_EXPRESSION_ERROR_CIRC_DEPENDENCY, ""})
        Assert.Equal("txtLength", objFocus.Name)
        Assert.Empty(host.Part.History)
    End Sub

    <Fact>
    Public Sub The_status_bar_shows_the_help_of_the_focused_control()
        Dim host As New TestHost
        Dim shown As New List(Of String)
        host.Drop(Sub(f)
                      For Each objControl As Control In {f.optSShapes, f.cboDesignation, f.txtLength, f.cmdOK, f.txtLength, f.cmdCancel}
                          objControl.Focus()
                          shown.Add(f.StatusBar.Items(0).Text)
                      Next
                  End Sub)
        Assert.Equal({Resources.IDS_DG_OPT_SSHAPES_TOOLTIP, Resources.IDS_DG_CBO_DESIGNATION_STATUSBAR, Resources.IDS_DG_TXT_LENGTH_STATUSBAR, "",
                      Resources.IDS_DG_TXT_LENGTH_STATUSBAR, ""}, shown)
    End Sub

    <Fact>
    Public Sub The_dialog_opens_again_where_it_was_left()
        Dim host As New TestHost
        Dim objWhere As Point
        host.Drop(Sub(f) f.Location = New Point(321, 234))
        host.Drop(Sub(f) objWhere = f.Location)
        Assert.Equal(New Point(321, 234), objWhere)
    End Sub
End Class
