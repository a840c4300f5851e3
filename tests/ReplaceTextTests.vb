''' <summary>
''' Checks replace mode: with rdoReplace checked, choosing a keyword and then clicking an element of
''' the sample model rewrites that element's text, and chkChangeAttr decides whether the form's
''' attributes are applied too.
''' </summary>
Public Class ReplaceTextTests

    Private Shared Sub StartReplace(ByVal h As Harness, ByVal changeAttributes As Boolean)
        h.Form.cboLevel.Text = "Text"
        h.Form.cboMStyle.Text = "Large"
        h.Form.cboColor.Text = "5"
        h.Form.rdoReplace.Checked = True
        h.Form.chkChangeAttr.Checked = changeAttributes
        h.Choose(0)
    End Sub

    <Fact>
    Public Sub J10_PickedTextTakesTheKeyword()
        Using h As New Harness
            StartReplace(h, False)
            h.Click(15, 81)
            Dim text = h.Model()(0)
            ' Without changing attributes, only the text changes; the sample's level, colour and
            ' style remain.
            Assert.Equal({"確認済", "Default", "1", "Small"}, {text.@text, text.@level, text.@color, text.@style})
        End Using
    End Sub

    <Fact>
    Public Sub TextNodeKeepsOneLine_ChangeAttributesRestylesText_RebuildsNode_LeavesOtherTypes()
        Using h As New Harness
            StartReplace(h, False)
            h.Click(15, 61)
            Assert.Equal({"確認済"}, h.Model()(1).Elements("line").Select(Function(l) l.Value))

            h.Form.txtTInterval.Text = "2"
            h.Form.chkChangeAttr.Checked = True
            h.Choose(0)
            h.Click(15, 81)
            Dim text = h.Model()(0)
            Assert.Equal({"確認済", "Text", "5", "Large", "6", "2"}, {text.@text, text.@level, text.@color, text.@style, text.@height, text.@spacing})

            ' Picking the node rebuilds it as a text element at the end of the model, at the
            ' node's origin (10, 60).
            h.Click(11, 61)
            Dim model = h.Model()
            Assert.Equal({"text", "line", "dimension", "text"}, model.Select(Function(e) e.Name.LocalName))
            Assert.Equal({"確認済", "10", "60", "Text", "Large", "6", "2"}, {model(3).@text, model(3).@x, model(3).@y, model(3).@level, model(3).@style, model(3).@height, model(3).@spacing})

            Dim before = model(1).ToString()
            h.Click(50, 20)
            ' Element 1, now a line, is left exactly as it was.
            Assert.Equal(before, h.Model()(1).ToString())
        End Using
    End Sub

End Class
