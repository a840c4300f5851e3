''' <summary>
''' Places the chosen keyword into the sample design file by clicks in the application's view, then
''' checks the elements written to the model. The sample model holds four elements, so new ones are
''' read from index 4 or from the end. A plain click places one text per click until the view is
''' reset; with chkLine checked, three clicks place a leader (dimension), the text and an underline.
''' Attributes come from the form, and empty ones fall back to by-level values.
''' </summary>
Public Class PlaceTextTests

    ''' <summary>
    ''' Level and text style must both be set for a command to start; colour and angle vary per
    ''' test.
    ''' </summary>
    Private Shared Sub SetText(ByVal h As Harness, ByVal color As String, ByVal angle As Integer)
        h.Form.cboLevel.Text = "Text"
        h.Form.cboMStyle.Text = "Small"
        h.Form.cboColor.Text = color
        h.Form.nudAngle.Value = angle
    End Sub

    <Fact>
    Public Sub J8_ChosenKeywordIsPlacedAtEachClickUntilReset()
        Using h As New Harness
            SetText(h, "5", 30)
            ' Starts placement with the default category's first keyword.
            h.Choose(0)
            h.Click(50, 50)
            Dim text = h.Model().Last()
            Assert.Equal("text", text.Name.LocalName)
            Assert.Equal("確認済", CStr(text.@text))
            Assert.Equal("Text", CStr(text.@level))
            Assert.Equal(5, CInt(text.@color))
            Assert.Equal(30.0, CDbl(text.@angle), 6)
            Assert.Equal(50.0, CDbl(text.@x), 6)
            h.Click(60, 40)
            ' Each click places one more text: four sample elements plus two.
            Assert.Equal(6, h.Model().Count)
            h.App.CommandState.LastView.Reset()
            ' After Reset ends the command, a click adds nothing.
            h.Click(70, 30)
            Assert.Equal(6, h.Model().Count)
        End Using
    End Sub

    <Fact>
    Public Sub J9_ThreeClicksPlaceLeaderTextAndUnderline()
        Using h As New Harness
            SetText(h, "5", 0)
            h.Form.cboDColor.Text = "7"
            h.Form.chkLine.Checked = True
            h.Choose(0)
            h.Click(20, 20)
            h.Click(40, 40)
            h.Click(45, 40)
            ' The four sample elements are skipped, leaving the three elements added by the three
            ' clicks.
            Dim added = h.Model().Skip(4).ToList()
            Assert.Equal({"dimension", "text", "line"}, added.Select(Function(e) e.Name.LocalName))
            Dim leader = added(0).Elements("point").Select(Function(p) CDbl(p.@x) & "," & CDbl(p.@y))
            Assert.Equal({"20,20", "40,40"}, leader)
            ' The leader takes cboDColor (7), not the text colour 5.
            Assert.Equal(7, CInt(added(0).@color))
            ' Three characters of width 2.5 with two spacings of 0.5 in the style "Small".
            Dim underline = added(2).Elements("point").Select(Function(p) CDbl(p.@x)).ToList()
            ' 3 × 2.5 + 2 × 0.5 = 8.5, so the underline runs from the second click at x 40 to
            ' 48.5; the third click's x of 45 does not set its length.
            Assert.Equal({40.0, 48.5}, underline)
            ' The text sits at the underline's middle, 40 + 8.5 / 2 = 44.25.
            Assert.Equal(44.25, CDbl(added(1).@x), 6)
            Assert.Equal(8, CInt(added(1).@justification))
        End Using
    End Sub

    <Fact>
    Public Sub AngleLockPutsTheLeaderOnTheLockedAngle()
        Using h As New Harness
            SetText(h, "5", 45)
            h.Form.chkLine.Checked = True
            h.Form.chkLockAngle.Checked = True
            h.Choose(0)
            h.Click(0, 0)
            ' With a 45° lock, the click at (10, 0) is projected onto the 45° line through (0, 0):
            ' (10·cos²45°, 10·cos45°·sin45°) = (5, 5).
            h.Click(10, 0)
            h.Click(20, 9)
            Dim points = h.Model()(4).Elements("point").ToList()
            Assert.Equal(5.0, CDbl(points(1).@x), 6)
            Assert.Equal(5.0, CDbl(points(1).@y), 6)
            Dim underline = h.Model()(6).Elements("point").ToList()
            ' The underline stays at the leader end's height of 5, not the third click's y of 9.
            Assert.Equal(5.0, CDbl(underline(1).@y), 6)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyAttributesFallBackToByLevelForTextAndLeaderAlike()
        Using h As New Harness
            SetText(h, "", 0)
            ' No command is running yet, so this click adds nothing, and later indexes still count
            ' from 4.
            h.Click(1, 1)
            h.Choose(0)
            h.Click(50, 50)
            Dim text = h.Model().Last()
            ' The empty colour, line style and weight are written as the by-level values.
            Assert.Equal({"256", "ByLevel", "32"}, {text.@color, text.@linestyle, text.@weight})

            ' A leader tab left empty takes by-level even when the text tab is set.
            h.Form.cboColor.Text = "5"
            h.Form.cboLStyle.Text = "Dashed"
            h.Form.cboWeight.Text = "2"
            h.Form.chkLine.Checked = True
            h.Choose(0)
            h.Click(20, 20)
            h.Click(40, 40)
            Dim leader = h.Model().Last()
            Assert.Equal({"256", "ByLevel", "32"}, {leader.@color, leader.@linestyle, leader.@weight})
            h.Click(50, 40)
            ' Index 6 is the leader's text: sample 0–3, plain text 4, leader 5, text 6, underline
            ' 7.
            Dim leaderText = h.Model()(6)
            Assert.Equal({"5", "Dashed", "2"}, {leaderText.@color, leaderText.@linestyle, leaderText.@weight})
        End Using
    End Sub

    <Fact>
    Public Sub HeightWidthAndSpacingLandOnTheirOwnStyleFieldsOnlyOnThePlacedText()
        Using h As New Harness
            SetText(h, "5", 0)
            h.Form.cboFont.Text = "Gothic"
            h.Form.txtTHeight.Text = "7"
            h.Form.txtTWidth.Text = "4"
            h.Form.txtTInterval.Text = "2"
            h.Choose(0)
            h.Click(50, 50)
            Dim text = h.Model().Last()
            Assert.Equal({"Gothic", "7", "4", "2"}, {text.@font, text.@height, text.@width, text.@spacing})
            Dim small = h.App.ActiveDesignFile.TextStyles("Small")
            ' The named style Small is left unchanged; the field values were set only on the
            ' placed element.
            Assert.Equal({3.0, 2.5, 0.5}, {small.Height, small.Width, small.CharacterSpacing})

            ' With no height set, the style's height stays, in the preview and with a leader alike.
            h.Form.txtTHeight.Text = ""
            h.Choose(0)
            Dim preview As MicroStationDGN.TextElement = h.Preview(60, 60)
            ' Only the emptied height falls back to the style; width and spacing still come from
            ' the form.
            Assert.Equal({3.0, 4.0, 2.0}, {preview.TextStyle.Height, preview.TextStyle.Width, preview.TextStyle.CharacterSpacing})
            h.Form.chkLine.Checked = True
            h.Choose(0)
            h.Click(20, 20)
            h.Click(40, 40)
            h.Click(50, 40)
            text = h.Model()(6)
            Assert.Equal({"text", "3", "4", "2"}, {text.Name.LocalName, text.@height, text.@width, text.@spacing})
        End Using
    End Sub

    <Fact>
    Public Sub MissingLevelOrTextStyleStartsNothing_J17ChangesCancelTheCommand()
        Using h As New Harness
            Dim log As New List(Of String)
            h.Form.cboMStyle.Text = "Small"
            Harness.AnswerNextMessageBox(log)
            h.Choose(0)
            ' With no level, choosing a keyword shows one warning and starts nothing, so the click
            ' adds no element.
            Assert.Single(log)
            h.Click(50, 50)
            Assert.Equal(4, h.Model().Count)

            SetText(h, "5", 0)
            h.Choose(0)
            ' Changing chkLine after choosing cancels the running command, so the next click adds
            ' nothing.
            h.Form.chkLine.Checked = True
            h.Click(50, 50)
            Assert.Equal(4, h.Model().Count)
        End Using
    End Sub

End Class
