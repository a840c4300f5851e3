''' <summary>
''' Checks that the tool fills the level, line style, text style and font lists from the sample
''' design file, each led by an empty entry, offers 256 colours, and shows the first category "標準"
''' with its first keyword selected for display.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub J1_StartFillsListsFromDesignFileAndShowsCategory0()
        Using h As New Harness
            Dim f = h.Form
            Assert.Equal({"", "Default", "Text", "Leader"}, f.cboLevel.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            Assert.Equal({"", "0", "Dashed"}, f.cboLStyle.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            Assert.Equal({"", "Small", "Large"}, f.cboMStyle.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            Assert.Equal({"", "Standard", "Gothic"}, f.cboFont.Items.Cast(Of Object).Select(Function(i) i.ToString()))
            Assert.Equal(256, f.cboColor.Items.Count)
            Assert.Equal(0, f.cboCategory.SelectedIndex)
            Assert.Equal("標準", f.cboCategory.Text)
            Assert.Equal("確認済", f.lvKeyword.Items(0).Text)
        End Using
    End Sub

End Class
