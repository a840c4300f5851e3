' Drives the main window through a Harness, checking category and keyword editing, attributes
' saved to settings.xml, and attributes pushed into the CAD application's active settings. Most
' tests build settings with Harness.SettingsXml, so category "a" has colour 1, "bb" colour 2 and
' "ccc" colour 3 (the name's length), keywords name+"1" and name+"2", level Text and style Small.
' A message box is answered by AnswerNextMessageBox, which must be armed before the click that
' opens it, since a modal box blocks PerformClick until closed; its log then counts the boxes
' shown.
Imports System.IO

Public Class MainWindowTests

    ''' <summary>
    ''' Reads the keyword list's texts in display order, so assertions check order as well as
    ''' content.
    ''' </summary>
    Private Shared Function Keywords(ByVal h As Harness) As String()
        Return h.Form.lvKeyword.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub J2_SwitchingCategoriesKeepsEachOnesValues()
        Using h As New Harness(Harness.SettingsXml("a", "bb"))
            ' Index 1 is "bb", whose colour 2 comes from its two-letter name.
            h.Form.cboCategory.SelectedIndex = 1
            Assert.Equal({"bb1", "bb2"}, Keywords(h))
            Assert.Equal("2", h.Form.cboColor.Text)
            h.Form.cboColor.Text = "9"
            h.Form.cboFont.Text = "Gothic"
            h.Form.txtTHeight.Text = "5"
            ' The keyword is removed straight from the list, which shows that on-screen edits are
            ' kept per category.
            h.Form.lvKeyword.Items(0).Remove()
            h.Form.cboCategory.SelectedIndex = 0
            Assert.Equal({"a1", "a2"}, Keywords(h))
            ' Category "a" shows its own values: font and height were empty in its settings, so
            ' none of the edits made under "bb" carried over.
            Assert.Equal({"1", "", ""}, {h.Form.cboColor.Text, h.Form.cboFont.Text, h.Form.txtTHeight.Text})
            h.Form.cboCategory.SelectedIndex = 1
            Assert.Equal({"bb2"}, Keywords(h))
            ' Returning to "bb" restores every edit, including the removed keyword.
            Assert.Equal({"9", "Gothic", "5"}, {h.Form.cboColor.Text, h.Form.cboFont.Text, h.Form.txtTHeight.Text})
        End Using
    End Sub

    <Fact>
    Public Sub J5_DeleteKeepsTheOthersInOrderAndRefusesTheLast()
        Using h As New Harness(Harness.SettingsXml("a", "bb", "ccc"))
            Dim log As New List(Of String)
            h.Form.cboCategory.SelectedIndex = 1
            h.Form.TabControl1.SelectedTab = h.Form.TabPage3
            ' Armed before the click because deleting asks for confirmation in a modal box.
            Harness.AnswerNextMessageBox(log)
            h.Form.btnDeleteCategory.PerformClick()
            ' Deleting index 1 leaves the others in their first order.
            Assert.Equal({"a", "ccc"}, h.Form.cboCategory.Items.Cast(Of String))
            h.Form.cboCategory.SelectedIndex = 1
            Assert.Equal({"ccc1", "ccc2"}, Keywords(h))
            ' Colour 3 shows that "ccc" kept its own attributes when it moved up to index 1.
            Assert.Equal("3", h.Form.cboColor.Text)

            Harness.AnswerNextMessageBox(log)
            ' "ccc" is still selected, so it goes, and the form falls back to the remaining
            ' category "a".
            h.Form.btnDeleteCategory.PerformClick()
            Assert.Equal({"a"}, h.Form.cboCategory.Items.Cast(Of String))
            Assert.Equal({"a1", "a2"}, Keywords(h))
            Harness.AnswerNextMessageBox(log)
            h.Form.btnDeleteCategory.PerformClick()
            Assert.Equal({"a"}, h.Form.cboCategory.Items.Cast(Of String))
            ' One box per press: two for the deletions and one for the refused attempt to delete
            ' the only category.
            Assert.Equal(3, log.Count)
        End Using
    End Sub

    <Fact>
    Public Sub J6_KeywordsInsertDeleteRefusingTheLastAndSort()
        Using h As New Harness(Harness.SettingsXml("a"))
            Dim log As New List(Of String)
            ' Insert appends a keyword with the fixed new name at the end.
            h.Form.tsiInsert.PerformClick()
            Assert.Equal({"a1", "a2", "名称未設定"}, Keywords(h))
            h.Form.tsiSort.PerformClick()
            Assert.Equal({"a1", "a2", "名称未設定"}, Keywords(h))
            ' The first sort left the already ascending list as it was; a second sort reverses it,
            ' so each press flips the direction.
            h.Form.tsiSort.PerformClick()
            Assert.Equal({"名称未設定", "a2", "a1"}, Keywords(h))
            h.Form.lvKeyword.Items(0).Selected = True
            ' Both items stay selected, so one delete removes the two of them and leaves "a2".
            h.Form.lvKeyword.Items(2).Selected = True
            h.Form.tsiDelete.PerformClick()
            Assert.Equal({"a2"}, Keywords(h))
            h.Form.lvKeyword.Items(0).Selected = True
            Harness.AnswerNextMessageBox(log)
            h.Form.tsiDelete.PerformClick()
            Assert.Equal({"a2"}, Keywords(h))
            ' Deleting the last keyword is refused with exactly one message box.
            Assert.Single(log)
        End Using
    End Sub

    <Fact>
    Public Sub J7_J13_AttributesAreWrittenOnCloseAndReadBack()
        Dim written As String
        Using h As New Harness(Harness.SettingsXml("a"))
            ' An emptied colour must be written as an empty element, not as a number.
            h.Form.cboColor.Text = ""
            h.Form.txtTHeight.Text = "5"
            h.Form.txtTInterval.Text = "0.5"
            h.Form.cboDLStyle.Text = "Dashed"
            h.Form.cboDColor.Text = "4"
            h.Form.btnSetAngle330.PerformClick()
            h.Form.Close()
            ' Read inside the Using block because Dispose writes the original settings.xml back.
            written = File.ReadAllText(Harness.SettingsFile, Text.Encoding.GetEncoding("Shift-JIS"))
        End Using
        Dim attribute = XDocument.Parse(written).Root.Element("category").Element("attribute")
        ' The tspace element holds txtTInterval, and dlstyle holds cboDLStyle.
        Assert.Equal({"Text", "", "5", "", "0.5", "330", "4", "Dashed"},
                     {"level", "color", "theight", "twidth", "tspace", "angle", "dcolor", "dlstyle"}.Select(Function(n) attribute.Element(n).Value))
        ' Loading the written text as the settings shows every value survives a round trip.
        Using h As New Harness(written)
            Assert.Equal({"Text", "", "5", "", "4", "Dashed"},
                         {h.Form.cboLevel.Text, h.Form.cboColor.Text, h.Form.txtTHeight.Text, h.Form.cboWeight.Text, h.Form.cboDColor.Text, h.Form.cboDLStyle.Text})
            Assert.Equal(330D, h.Form.nudAngle.Value)
            ' An empty height is kept as -1 and written back empty; an empty angle reads as 0.
            h.Form.txtTHeight.Text = ""
            h.Form.Close()
        End Using
        Using h As New Harness(File.ReadAllText(Harness.SettingsFile, Text.Encoding.GetEncoding("Shift-JIS")).Replace("<angle>330</angle>", "<angle></angle>"))
            Assert.Equal("", h.Form.txtTHeight.Text)
            Assert.Equal(0D, h.Form.nudAngle.Value)
        End Using
    End Sub

    <Fact>
    Public Sub J11_ApplyButtonSetsTheActiveSettings()
        Using h As New Harness(Harness.SettingsXml("a"))
            ' Without a level nothing is applied, and a warning is shown.
            Dim log As New List(Of String)
            h.Form.cboLevel.Text = ""
            Harness.AnswerNextMessageBox(log)
            ' With no level, pressing Apply only shows a warning; the active level stays at its
            ' default.
            h.Form.tsiAttrActive.PerformClick()
            Assert.Single(log)
            Assert.Equal("Default", h.App.ActiveSettings.Level.Name)
            h.Form.cboLevel.Text = "Text"
            h.Form.cboMStyle.Text = "Large"
            h.Form.cboWeight.Text = "3"
            h.Form.cboFont.Text = "Standard"
            h.Form.txtTInterval.Text = "2"
            h.Form.tsiAttrActive.PerformClick()
            Dim active = h.App.ActiveSettings
            ' The line style is ByLevel because the category's lstyle is empty.
            Assert.Equal({"Text", "Large", "Standard", "ByLevel"}, {active.Level.Name, active.TextStyle.Name, active.TextStyle.Font.Name, active.LineStyle.Name})
            ' Colour 1 comes from category "a"; the weight 3 comes from the form.
            Assert.Equal({1, 3}, {active.Color, active.LineWeight})
            Assert.Equal({6.0, 2.0}, {active.TextStyle.Height, active.TextStyle.CharacterSpacing})
            ' The Large style in the design file keeps its font and spacing, so Apply changes only
            ' the active settings.
            Assert.Equal({"Gothic", "1"}, {h.App.ActiveDesignFile.TextStyles("Large").Font.Name, h.App.ActiveDesignFile.TextStyles("Large").CharacterSpacing.ToString()})
        End Using
    End Sub

    <Fact>
    Public Sub J14_ClosingTheCadViewSavesEverything()
        Using h As New Harness(Harness.SettingsXml("a"))
            h.Form.cmiRenkeiEnd.PerformClick()
            ' Settings are reset to defaults in the Harness constructor, so one press turns
            ' RenkeiEnd off.
            Assert.False(PD_Hanko.My.MySettings.Default.RenkeiEnd)
            h.Form.cboColor.Text = "9"
            ' Closing the CAD view saves the form's attributes to settings.xml and leaves the main
            ' window open.
            System.Windows.Forms.Application.OpenForms.Cast(Of Form).First(Function(f) f.Text.StartsWith("View 1")).Close()
            Dim attribute = XDocument.Load(Harness.SettingsFile).Root.Element("category").Element("attribute")
            Assert.Equal("9", attribute.Element("color").Value)
            Assert.True(h.Form.Visible)
        End Using
    End Sub

End Class
