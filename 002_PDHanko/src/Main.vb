' Keeps named categories, each holding a keyword list and a set of drawing attributes, and stores
' them in a Shift-JIS settings.xml in the application folder. On load the form connects to the CAD
' application over COM and fills its choice lists from the active design file's levels, line
' styles, text styles and fonts. ReadSettings then fills cboCategory, KeyArray and AttrArray in
' step, so one index names one category in all three. Selecting a category saves the controls into
' the slot in CategoryIndex and shows the new one. Selecting a keyword starts a place or replace
' command with that category's attributes. Closing, export and the CAD application's Unload event
' write every category back through SaveCategory and WriteSettings.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text
Imports System.Drawing
Imports System.Windows
Imports System.Xml
Imports Microsoft.Win32

Public Class Main

    ''' <summary>
    ''' A bare file name, joined to the application folder by ReadSettings, WriteSettings, import
    ''' and export, so all four share one file.
    ''' </summary>
    Private Const SETTINGS_FILE As String = "settings.xml"
    ''' <summary>
    ''' Declared WithEvents so that MSApp_Unload receives the CAD application's Unload event.
    ''' </summary>
    Private WithEvents MSApp As MicroStationDGN.Application
    ''' <summary>
    ''' ReadSettings decodes with this. WriteSettings creates a new file with a Shift_JIS
    ''' declaration, and XmlDocument.Save keeps the encoding that the declaration names.
    ''' </summary>
    Private ActiveEncode As Encoding = Encoding.GetEncoding("Shift-JIS")
    ''' <summary>
    ''' Holds one ArrayList of keyword strings per category, at the same index as the category's
    ''' name in cboCategory.Items and its attributes in AttrArray. InitializeAttr resizes it to zero
    ''' before any use.
    ''' </summary>
    Private KeyArray(0) As ArrayList
    ''' <summary>
    ''' Numeric fields hold -1 for "unset". Empty XML text and empty control text both map to -1,
    ''' and -1 maps back to empty text.
    ''' </summary>
    Private AttrArray() As SUText.Attr
    ''' <summary>
    ''' Looked up by name in StartHanko and handed to the command it starts.
    ''' </summary>
    Private SelectTStyle As MicroStationDGN.TextStyle
    ''' <summary>
    ''' The slot whose data is currently shown in the controls, and the slot SaveCategory writes to.
    ''' cboCategory_SelectedIndexChanged moves it only after the old slot has been saved.
    ''' </summary>
    Private CategoryIndex As Integer = 0
    ''' <summary>
    ''' While False, a category change shows the new slot without first writing the controls into
    ''' CategoryIndex. This is needed whenever CategoryIndex no longer names the category the
    ''' controls came from.
    ''' </summary>
    Private SaveOKFlag As Boolean = False
    ''' <summary>
    ''' Kept between calls, so a keyword-list event with nothing selected reuses the last keyword.
    ''' </summary>
    Private SelectKeyword As String = String.Empty
    ''' <summary>
    ''' When True, MSApp_Unload also ends this program.
    ''' </summary>
    Private RenkeiEndFlag As Boolean = False


    ''' <summary>
    ''' SaveOKFlag is still False when SelectedIndex is set to 0 here. The handler therefore shows
    ''' category 0 without first overwriting slot 0 with the still-empty controls.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MSApp = New MicroStationDGN.Application

        ' An instance that is not visible is taken to mean the CAD application was not started. It
        ' is told to quit and this process ends.
        If MSApp.Visible = False Then
            MessageBox.Show("Bentley製ソフトを先に起動してください。", "処理の中止", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            MSApp.Quit()
            End
        End If

        ' InitializeAttr must come first: it empties the arrays and lists, and ReadSettings only
        ' appends to them.
        Call InitializeAttr()
        Call ReadSettings()
        If KeyArray.GetLength(0) > 0 Then cboCategory.SelectedIndex = 0

        SaveOKFlag = True

        ' Restores the window options saved in My.Settings by the menu handlers and by
        ' FormClosing.
        Me.TopMost = My.Settings.TopMost
        Me.Size = My.Settings.MainSize
        cmiTopMost.Checked = My.Settings.TopMost
        RenkeiEndFlag = My.Settings.RenkeiEnd
        cmiRenkeiEnd.Checked = My.Settings.RenkeiEnd
    End Sub

    ''' <summary>
    ''' LabelEdit is switched on only for this edit; lvKeyword_AfterLabelEdit switches it off again.
    ''' </summary>
    Private Sub tsiInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiInsert.Click
        Dim newMessage As System.Windows.Forms.ListViewItem
        newMessage = lvKeyword.Items.Add("名称未設定")
        lvKeyword.LabelEdit = True
        newMessage.BeginEdit()
    End Sub

    ''' <summary>
    ''' Rebuilds both arrays without the selected index and keeps the order of the rest. For
    ''' example, deleting index 1 of three categories copies old 0 and 2 into new 0 and 1.
    ''' </summary>
    Private Sub btnDeleteCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCategory.Click
        Dim TempIndex As Integer
        Dim i As Integer
        Dim TempAttr(0) As SUText.Attr
        Dim TempKey(0) As ArrayList
        Dim j As Integer = 0
        Dim Msg As String

        TempIndex = 0
        i = 0

        ' At least one category must remain, because SaveCategory and the other handlers index the
        ' arrays with CategoryIndex.
        If cboCategory.Items.Count <= 1 Then
            MessageBox.Show("これ以上カテゴリを削除することは出来ません", "注意", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        Msg = "現在選択中のカテゴリが削除されます"

        If MessageBox.Show(Msg, "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk) = Windows.Forms.DialogResult.OK Then
            j = cboCategory.SelectedIndex
            ' After removal, CategoryIndex can name a different category. With index 1 of three
            ' deleted, slot 1 now holds old category 2. Saving then would copy the deleted
            ' category's controls into it, so saving stays off until the reselection below.
            SaveOKFlag = False
            ' The new length is one less, which matches exactly the slots that the counter i fills
            ' in the loop.
            Array.Resize(TempKey, KeyArray.GetLength(0) - 1)
            Array.Resize(TempAttr, AttrArray.GetLength(0) - 1)
            For TempIndex = 0 To KeyArray.GetUpperBound(0)
                If TempIndex <> j Then
                    TempKey(i) = KeyArray(TempIndex)
                    TempAttr(i) = AttrArray(TempIndex)
                    i += 1
                End If
            Next
            KeyArray = TempKey
            AttrArray = TempAttr
            cboCategory.Items.RemoveAt(j)
            ' Fires the selection handler, which shows category 0 and sets CategoryIndex to 0
            ' without saving, since SaveOKFlag is False.
            cboCategory.SelectedIndex = 0
            SaveOKFlag = True
        End If
    End Sub

    Private Sub btnNewCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewCategory.Click
        Dim CatName As String = String.Empty

        ' The form may be top-most, so this is cleared to keep the InputBox from opening behind it,
        ' and the user's choice is restored afterwards.
        Me.TopMost = False
        CatName = InputBox("カテゴリ名を入力してください", "新規入力")
        Me.TopMost = cmiTopMost.Checked

        ' InputBox returns an empty string on Cancel, so Cancel and an empty name both leave
        ' everything unchanged.
        If CatName.Length = 0 Then Exit Sub

        ' The new category starts with one placeholder keyword. tsiDelete_Click never lets the
        ' list become empty, so this keeps the same rule.
        Array.Resize(KeyArray, KeyArray.GetLength(0) + 1)
        KeyArray(KeyArray.GetUpperBound(0)) = New ArrayList
        KeyArray(KeyArray.GetUpperBound(0)).Add("名称未設定")

        Array.Resize(AttrArray, AttrArray.GetLength(0) + 1)
        ' Both arrays grew by one, so KeyArray's upper bound is also the new AttrArray slot. Its
        ' numeric attributes start at -1 (unset).
        AttrArray(KeyArray.GetUpperBound(0)).Color = -1
        AttrArray(KeyArray.GetUpperBound(0)).Weight = -1
        AttrArray(KeyArray.GetUpperBound(0)).THeight = -1
        AttrArray(KeyArray.GetUpperBound(0)).TWidth = -1
        AttrArray(KeyArray.GetUpperBound(0)).TSpace = -1
        AttrArray(KeyArray.GetUpperBound(0)).DColor = -1
        AttrArray(KeyArray.GetUpperBound(0)).DWeight = -1

        cboCategory.Items.Add(CatName)
        ' Setting Text to a matching item selects it, which fires the selection handler. That
        ' handler saves the old slot and shows the new, empty category. With a duplicate name, the
        ' first match is selected instead.
        cboCategory.Text = CatName
    End Sub

    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Restored to Normal first, so the size saved is the normal window size rather than the
        ' minimized or maximized bounds.
        Me.WindowState = FormWindowState.Normal
        My.Settings.MainSize = Me.Size
        ' Copies the visible controls into CategoryIndex before WriteSettings serializes all
        ' slots.
        Call SaveCategory()
        Call WriteSettings()
    End Sub

    ''' <summary>
    ''' A running command was started with the attribute values of that moment. Changing any of
    ''' these lists therefore ends it, and the next keyword selection starts a new command.
    ''' </summary>
    Private Sub cboLevel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWeight.SelectedIndexChanged, cboMStyle.SelectedIndexChanged, cboLStyle.SelectedIndexChanged, cboLevel.SelectedIndexChanged, cboFont.SelectedIndexChanged, cboColor.SelectedIndexChanged
        MSApp.CommandState.StartDefaultCommand()
    End Sub

    ''' <summary>
    ''' Entering a text size field ends the running command for the same reason as the list changes
    ''' above.
    ''' </summary>
    Private Sub txtTHeight_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTHeight.Enter, txtTWidth.Enter, txtTInterval.Enter
        MSApp.CommandState.StartDefaultCommand()
    End Sub

    ''' <summary>
    ''' Only the display name changes. KeyArray and AttrArray are matched by index, so they need no
    ''' update.
    ''' </summary>
    Private Sub btnChangeCategoryName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeCategoryName.Click
        Dim CatName As String = String.Empty

        Me.TopMost = False
        CatName = InputBox("新しいカテゴリ名を入力してください", "カテゴリ名変更", cboCategory.Text)
        Me.TopMost = cmiTopMost.Checked

        If CatName.Length = 0 Then Exit Sub

        cboCategory.Items.Item(CategoryIndex) = CatName
    End Sub

    ''' <summary>
    ''' F2 opens an edit on the focused keyword, like the Edit menu item.
    ''' </summary>
    Private Sub lvKeyword_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvKeyword.KeyUp
        If e.KeyCode = Keys.F2 Then
            lvKeyword.LabelEdit = True
            lvKeyword.FocusedItem.BeginEdit()
        End If
    End Sub

    Private Sub lvKeyword_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lvKeyword.AfterLabelEdit
        ' LabelEdit is switched off after every edit, so a plain click never starts renaming. The
        ' new text lives only in the list until SaveCategory copies it into KeyArray.
        lvKeyword.LabelEdit = False
    End Sub

    Private Sub tsiEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiEdit.Click
        lvKeyword.LabelEdit = True
        lvKeyword.FocusedItem.BeginEdit()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try
            ' Opens the manual from the application folder with whatever program is associated
            ' with it. Any failure is shown as the full exception text.
            System.Diagnostics.Process.Start(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Torisetsu.pdf"))
        Catch exp As Exception
            MessageBox.Show(exp.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Read by MSApp_Unload to decide whether this program ends along with the CAD application.
    ''' </summary>
    Private Sub cmiRenkeiEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmiRenkeiEnd.Click
        RenkeiEndFlag = cmiRenkeiEnd.Checked
        My.Settings.RenkeiEnd = cmiRenkeiEnd.Checked
    End Sub

    ''' <summary>
    ''' Also handles the form's MouseEnter, so the window repaints whenever the pointer enters it.
    ''' </summary>
    Private Sub cmiRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmiRefresh.Click, MyBase.MouseEnter
        Me.Refresh()
    End Sub

    Private Sub cmiTopMost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmiTopMost.Click
        Me.TopMost = cmiTopMost.Checked
        My.Settings.TopMost = cmiTopMost.Checked
    End Sub

    Private Sub tsiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiDelete.Click
        Dim i As System.Windows.Forms.ListViewItem

        ' Refuses any removal that would empty the list. For example, with three items and two
        ' selected, two are removed and one remains. With three items and all three selected,
        ' nothing is removed.
        If lvKeyword.Items.Count = 1 Or lvKeyword.SelectedItems.Count = lvKeyword.Items.Count Then
            MessageBox.Show("キーワードはこれ以上削除できません", "注意", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        For Each i In lvKeyword.SelectedItems
            i.Remove()
        Next
    End Sub

    Private Sub Main_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the single column 25 pixels narrower than the list, so it follows the window
        ' width.
        lviKeyword.Width = lvKeyword.Width - 25
    End Sub

    ''' <summary>
    ''' Import replaces the local settings.xml with the chosen file and rebuilds everything from it.
    ''' Edits not yet saved in the controls are dropped.
    ''' </summary>
    Private Sub btnReadSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadSetting.Click
        If OFD.ShowDialog <> DialogResult.OK Then Exit Sub

        File.Copy(OFD.FileName, System.IO.Path.Combine(My.Application.Info.DirectoryPath, SETTINGS_FILE), True)

        Call InitializeAttr()
        Call ReadSettings()

        ' Set before selecting index 0, so the handler does not write the old controls into the
        ' freshly read arrays.
        SaveOKFlag = False

        If KeyArray.GetLength(0) > 0 Then cboCategory.SelectedIndex = 0

        SaveOKFlag = True

    End Sub

    ''' <summary>
    ''' Export saves the current state into the local settings.xml first and then copies that file,
    ''' so the local file is updated as well.
    ''' </summary>
    Private Sub btnWriteSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWriteSetting.Click
        If SFD.InitialDirectory.Length = 0 Then
            SFD.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        End If

        If SFD.ShowDialog <> DialogResult.OK Then Exit Sub

        Call SaveCategory()
        Call WriteSettings()

        File.Copy(System.IO.Path.Combine(My.Application.Info.DirectoryPath, SETTINGS_FILE), SFD.FileName, True)

    End Sub

    ''' <summary>
    ''' Empties the category data and refills every choice list from the active design file. Each
    ''' list starts with an empty entry that stands for "unset".
    ''' </summary>
    Private Sub InitializeAttr()

        Dim i As Integer = 0


        Array.Resize(AttrArray, 0)
        Array.Resize(KeyArray, 0)

        ' Clearing a list with a selection raises its SelectedIndexChanged with index -1.
        ' cboCategory_SelectedIndexChanged returns early in that case.
        cboCategory.Items.Clear()
        cboLevel.Items.Clear()
        cboColor.Items.Clear()
        cboLStyle.Items.Clear()
        cboWeight.Items.Clear()
        cboMStyle.Items.Clear()
        cboLevel.Items.Clear()
        cboFont.Items.Clear()

        cboDLevel.Items.Clear()
        cboDColor.Items.Clear()
        cboDLStyle.Items.Clear()
        cboDWeight.Items.Clear()

        ' Choosing this empty entry leaves the control's text empty, which SaveCategory stores as
        ' -1 or as an empty string.
        cboLevel.Items.Add("")
        cboColor.Items.Add("")
        cboLStyle.Items.Add("")
        cboWeight.Items.Add("")
        cboMStyle.Items.Add("")
        cboFont.Items.Add("")

        cboDLevel.Items.Add("")
        cboDColor.Items.Add("")
        cboDLStyle.Items.Add("")
        cboDWeight.Items.Add("")

        txtTHeight.Text = String.Empty
        txtTWidth.Text = String.Empty
        txtTInterval.Text = String.Empty

        Dim lvl As MicroStationDGN.Level
        Dim lsty As MicroStationDGN.LineStyle
        Dim fnt As MicroStationDGN.Font
        Dim tstyle As MicroStationDGN.TextStyle

        ' The names come from whichever design file is active now. A category read later may name
        ' a level or style that is not in these lists.
        For Each lvl In MSApp.ActiveDesignFile.Levels
            cboLevel.Items.Add(lvl.Name)
            cboDLevel.Items.Add(lvl.Name)
        Next


        For Each lsty In MSApp.ActiveDesignFile.LineStyles
            cboLStyle.Items.Add(lsty.Name)
            cboDLStyle.Items.Add(lsty.Name)
        Next

        For Each tstyle In MSApp.ActiveDesignFile.TextStyles
            cboMStyle.Items.Add(tstyle.Name)
        Next

        For Each fnt In MSApp.ActiveDesignFile.Fonts
            cboFont.Items.Add(fnt.Name)
        Next

        '色        0～254
        For i = 0 To 254
            cboColor.Items.Add(i)
            cboDColor.Items.Add(i)
        Next

        '線幅        0～31
        For i = 0 To 31
            cboWeight.Items.Add(i)
            cboDWeight.Items.Add(i)
        Next

    End Sub

    ''' <summary>
    ''' Expects root to hold one element per category, each with name, keyword/item entries, and an
    ''' attribute element with the fixed set of children read below. A category missing any of these
    ''' makes SelectSingleNode return Nothing, and the read throws.
    ''' </summary>
    Private Sub ReadSettings()
        ' 設定ファイル読み込みプロセス
        Dim cate As XmlNode
        Dim attr As XmlNode
        Dim key As XmlNode
        Dim r As XmlDocument = New XmlDocument
        Dim i As Integer = 0

        ' With no resolver, loading does not fetch any external resource the file refers to.
        r.XmlResolver = Nothing

        ' Opened before the Try, so a missing file throws here and the Finally has nothing to
        ' dispose.
        Dim sr As StreamReader = New StreamReader( _
            System.IO.Path.Combine(My.Application.Info.DirectoryPath, SETTINGS_FILE), _
            ActiveEncode _
        )
        Try

            r.Load(sr)

            ' Both arrays are sized from root's child count, and each child fills the next index
            ' i. This keeps the arrays aligned with the order of cboCategory.Items.
            Array.Resize(AttrArray, r.SelectSingleNode("/root").ChildNodes.Count)
            Array.Resize(KeyArray, r.SelectSingleNode("/root").ChildNodes.Count)

            For Each cate In r.SelectSingleNode("/root").ChildNodes

                cboCategory.Items.Add(cate.SelectSingleNode("name").InnerText)

                KeyArray(i) = New ArrayList
                For Each key In cate.SelectSingleNode("keyword").ChildNodes
                    KeyArray(i).Add(key.InnerText)
                Next

                attr = cate.SelectSingleNode("attribute")

                ' Text fields are copied as they are, and an empty string means "unset".
                AttrArray(i).Level = attr.SelectSingleNode("level").InnerText

                ' Empty text becomes -1. Other text goes through Visual Basic's implicit string
                ' conversion, so "3" gives 3 and non-numeric text throws InvalidCastException.
                If attr.SelectSingleNode("color").InnerText.Length = 0 Then
                    AttrArray(i).Color = -1
                Else
                    AttrArray(i).Color = attr.SelectSingleNode("color").InnerText
                End If

                AttrArray(i).LStyle = attr.SelectSingleNode("lstyle").InnerText

                If attr.SelectSingleNode("weight").InnerText.Length = 0 Then
                    AttrArray(i).Weight = -1
                Else
                    AttrArray(i).Weight = attr.SelectSingleNode("weight").InnerText
                End If

                AttrArray(i).TStyle = attr.SelectSingleNode("tstyle").InnerText
                AttrArray(i).Font = attr.SelectSingleNode("font").InnerText

                If attr.SelectSingleNode("theight").InnerText.Length = 0 Then
                    AttrArray(i).THeight = -1
                Else
                    AttrArray(i).THeight = attr.SelectSingleNode("theight").InnerText
                End If

                If attr.SelectSingleNode("twidth").InnerText.Length = 0 Then
                    AttrArray(i).TWidth = -1
                Else
                    AttrArray(i).TWidth = attr.SelectSingleNode("twidth").InnerText
                End If

                If attr.SelectSingleNode("tspace").InnerText.Length = 0 Then
                    AttrArray(i).TSpace = -1
                Else
                    AttrArray(i).TSpace = attr.SelectSingleNode("tspace").InnerText
                End If

                ' Angle has no unset state: empty reads as 0. WriteSettings writes an empty
                ' element only for a negative angle.
                If attr.SelectSingleNode("angle").InnerText.Length = 0 Then
                    AttrArray(i).Angle = 0
                Else
                    AttrArray(i).Angle = attr.SelectSingleNode("angle").InnerText
                End If

                AttrArray(i).DLevel = attr.SelectSingleNode("dlevel").InnerText

                If attr.SelectSingleNode("dcolor").InnerText.Length = 0 Then
                    AttrArray(i).DColor = -1
                Else
                    AttrArray(i).DColor = attr.SelectSingleNode("dcolor").InnerText
                End If

                AttrArray(i).DLStyle = attr.SelectSingleNode("dlstyle").InnerText

                If attr.SelectSingleNode("dweight").InnerText.Length = 0 Then
                    AttrArray(i).DWeight = -1
                Else
                    AttrArray(i).DWeight = attr.SelectSingleNode("dweight").InnerText
                End If
                i += 1

            Next

        Finally
            ' 開いたストリームは忘れずに閉じる
            If Not sr Is Nothing Then sr.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Creates a minimal file if none exists and removes every category element while keeping any
    ''' other children of root. It then appends one category per cboCategory item, taken from
    ''' KeyArray and AttrArray at the same index. Errors surface as exceptions; the return value is
    ''' always True.
    ''' </summary>
    Function WriteSettings() As Boolean
        ' 設定ファイル読み書きプロセス
        Dim r As XmlDocument = New XmlDocument
        Dim cate As XmlElement
        Dim elem As XmlElement
        Dim node As XmlNode
        Dim i As Integer = 0
        Dim j As Integer = 0

        r.XmlResolver = Nothing

        If System.IO.File.Exists(System.IO.Path.Combine(My.Application.Info.DirectoryPath, SETTINGS_FILE)) = False Then
            ' The declaration names Shift_JIS, which Save then uses, matching ActiveEncode in
            ' ReadSettings.
            System.IO.File.WriteAllText(System.IO.Path.Combine(My.Application.Info.DirectoryPath, SETTINGS_FILE), "<?xml version=""1.0"" encoding=""Shift_JIS""?><root />")
        End If
        'ファイルを開く
        r.Load(System.IO.Path.Combine(My.Application.Info.DirectoryPath, SETTINGS_FILE))
        'category の数だけループ
        While i < r.SelectSingleNode("/root").ChildNodes.Count
            ' The counter advances only when a node is kept, because RemoveChild shifts later
            ' nodes down into index i. For example, [category, x, category] removes at 0, keeps x
            ' and moves to 1, then removes there, leaving [x].
            node = r.SelectSingleNode("/root").ChildNodes.Item(i)
            'カテゴリノードならば
            If node.Name = "category" Then
                '消す
                r.SelectSingleNode("/root").RemoveChild(node)
            Else
                '次のノードへ
                i += 1
            End If
        End While

        ' The combo's item count drives the loop, so KeyArray and AttrArray must have at least
        ' that many slots.
        For i = 0 To cboCategory.Items.Count - 1

            cate = r.CreateElement("category")

            elem = r.CreateElement("name")
            elem.InnerText = cboCategory.Items.Item(i).ToString
            cate.AppendChild(elem)

            elem = r.CreateElement("keyword")

            ' Each keyword becomes an item element, in the order SaveCategory stored it.
            For j = 0 To KeyArray(i).Count - 1

                node = r.CreateElement("item")
                node.InnerText = KeyArray(i).Item(j).ToString
                elem.AppendChild(node)
            Next
            cate.AppendChild(elem)

            elem = r.CreateElement("attribute")

            node = r.CreateElement("level")
            node.InnerText = AttrArray(i).Level
            elem.AppendChild(node)

            node = r.CreateElement("color")
            ' Negative becomes an empty element, which ReadSettings reads back as -1. So Color -1
            ' is written as an empty color element and returns as -1.
            If AttrArray(i).Color < 0 Then
                node.InnerText = String.Empty
            Else
                node.InnerText = AttrArray(i).Color.ToString
            End If
            elem.AppendChild(node)

            node = r.CreateElement("lstyle")
            node.InnerText = AttrArray(i).LStyle
            elem.AppendChild(node)

            node = r.CreateElement("weight")
            If AttrArray(i).Weight < 0 Then
                node.InnerText = String.Empty
            Else
                node.InnerText = AttrArray(i).Weight.ToString
            End If
            elem.AppendChild(node)

            node = r.CreateElement("tstyle")
            node.InnerText = AttrArray(i).TStyle
            elem.AppendChild(node)

            node = r.CreateElement("font")
            node.InnerText = AttrArray(i).Font
            elem.AppendChild(node)

            node = r.CreateElement("theight")
            If AttrArray(i).THeight < 0 Then
                node.InnerText = String.Empty
            Else
                node.InnerText = AttrArray(i).THeight.ToString
            End If
            elem.AppendChild(node)

            node = r.CreateElement("twidth")
            If AttrArray(i).TWidth < 0 Then
                node.InnerText = String.Empty
            Else
                node.InnerText = AttrArray(i).TWidth.ToString
            End If
            elem.AppendChild(node)

            node = r.CreateElement("tspace")
            If AttrArray(i).TSpace < 0 Then
                node.InnerText = String.Empty
            Else
                node.InnerText = AttrArray(i).TSpace.ToString
            End If
            elem.AppendChild(node)

            node = r.CreateElement("angle")
            If AttrArray(i).Angle < 0 Then
                node.InnerText = String.Empty
            Else
                node.InnerText = AttrArray(i).Angle.ToString
            End If

            elem.AppendChild(node)

            node = r.CreateElement("dlevel")
            node.InnerText = AttrArray(i).DLevel
            elem.AppendChild(node)

            node = r.CreateElement("dcolor")
            If AttrArray(i).DColor < 0 Then
                node.InnerText = String.Empty
            Else
                node.InnerText = AttrArray(i).DColor.ToString
            End If
            elem.AppendChild(node)

            node = r.CreateElement("dlstyle")
            node.InnerText = AttrArray(i).DLStyle
            elem.AppendChild(node)

            node = r.CreateElement("dweight")
            If AttrArray(i).DWeight < 0 Then
                node.InnerText = String.Empty
            Else
                node.InnerText = AttrArray(i).DWeight.ToString
            End If
            elem.AppendChild(node)

            cate.AppendChild(elem)

            r.SelectSingleNode("/root").AppendChild(cate)

        Next

        ' Overwrites the whole file in place.
        r.Save(System.IO.Path.Combine(My.Application.Info.DirectoryPath, SETTINGS_FILE))

        Return True

    End Function

    ''' <summary>
    ''' The reverse of SaveCategory: it copies slot catIndex into the controls and replaces the
    ''' keyword list. It does not change CategoryIndex; its caller does that.
    ''' </summary>
    Private Sub ActivateCategory(ByVal catIndex As Integer)

        Dim i As Integer = 0

        lvKeyword.Items.Clear()

        For i = 0 To KeyArray(catIndex).Count - 1
            lvKeyword.Items.Add(KeyArray(catIndex).Item(i).ToString)
        Next
        cboLevel.Text = AttrArray(catIndex).Level

        cboLStyle.Text = AttrArray(catIndex).LStyle
        cboMStyle.Text = AttrArray(catIndex).TStyle
        cboFont.Text = AttrArray(catIndex).Font
        ' -1 shows as an empty box. Any other value shows as text, so a height of 2.5 shows as
        ' "2.5".
        If AttrArray(catIndex).THeight < 0 Then
            txtTHeight.Text = ""
        Else
            txtTHeight.Text = AttrArray(catIndex).THeight.ToString
        End If
        If AttrArray(catIndex).TWidth < 0 Then
            txtTWidth.Text = ""
        Else
            txtTWidth.Text = AttrArray(catIndex).TWidth.ToString
        End If
        If AttrArray(catIndex).TSpace < 0 Then
            txtTInterval.Text = ""
        Else
            txtTInterval.Text = AttrArray(catIndex).TSpace.ToString
        End If

        cboDLevel.Text = AttrArray(catIndex).DLevel
        cboDLStyle.Text = AttrArray(catIndex).DLStyle
        If AttrArray(catIndex).Color < 0 Then
            cboColor.Text = ""
        Else
            cboColor.Text = AttrArray(catIndex).Color.ToString
        End If
        If AttrArray(catIndex).Weight < 0 Then
            cboWeight.Text = ""
        Else
            cboWeight.Text = AttrArray(catIndex).Weight.ToString
        End If


        If AttrArray(catIndex).DColor < 0 Then
            cboDColor.Text = ""
        Else
            cboDColor.Text = AttrArray(catIndex).DColor.ToString
        End If
        If AttrArray(catIndex).DWeight < 0 Then
            cboDWeight.Text = ""
        Else
            cboDWeight.Text = AttrArray(catIndex).DWeight.ToString
        End If

        ' NumericUpDown throws ArgumentOutOfRangeException for a value outside its Minimum and
        ' Maximum, so a stored angle must lie within that range.
        nudAngle.Value = AttrArray(catIndex).Angle
    End Sub


    ''' <summary>
    ''' Writes the controls into slot CategoryIndex. It must run before CategoryIndex moves to
    ''' another category, or one category's values land in another's slot.
    ''' </summary>
    Private Sub SaveCategory()

        Dim i As ListViewItem

        ' A new list replaces the old one, so removed keywords disappear. Items are stored in
        ' their displayed order, which reflects the current Sorting.
        KeyArray(CategoryIndex) = New ArrayList

        For Each i In lvKeyword.Items
            KeyArray(CategoryIndex).Add(i.Text)
        Next

        AttrArray(CategoryIndex).Level = cboLevel.Text
        If cboColor.Text.Length = 0 Then
            AttrArray(CategoryIndex).Color = -1
        Else
            ' Implicit conversion from the combo text; non-numeric text throws
            ' InvalidCastException.
            AttrArray(CategoryIndex).Color = cboColor.Text
        End If
        AttrArray(CategoryIndex).LStyle = cboLStyle.Text
        If cboWeight.Text.Length = 0 Then
            AttrArray(CategoryIndex).Weight = -1
        Else
            AttrArray(CategoryIndex).Weight = cboWeight.Text
        End If
        AttrArray(CategoryIndex).TStyle = cboMStyle.Text
        AttrArray(CategoryIndex).Font = cboFont.Text
        If txtTHeight.Text.Length = 0 Then
            AttrArray(CategoryIndex).THeight = -1
        Else
            ' CSng keeps a fraction such as "2.5", as ReadSettings does. Non-numeric
            ' text throws InvalidCastException.
            AttrArray(CategoryIndex).THeight = CSng(txtTHeight.Text)
        End If
        If txtTWidth.Text.Length = 0 Then
            AttrArray(CategoryIndex).TWidth = -1
        Else
            AttrArray(CategoryIndex).TWidth = CSng(txtTWidth.Text)
        End If
        If txtTInterval.Text.Length = 0 Then
            AttrArray(CategoryIndex).TSpace = -1
        Else
            AttrArray(CategoryIndex).TSpace = CSng(txtTInterval.Text)
        End If
        ' Decimal.ToInt32 drops any fraction toward zero, so 45.7 is stored as 45.
        AttrArray(CategoryIndex).Angle = Decimal.ToInt32(nudAngle.Value)

        AttrArray(CategoryIndex).DLevel = cboDLevel.Text
        If cboDColor.Text.Length = 0 Then
            AttrArray(CategoryIndex).DColor = -1
        Else
            AttrArray(CategoryIndex).DColor = cboDColor.Text
        End If
        AttrArray(CategoryIndex).DLStyle = cboDLStyle.Text
        If cboDWeight.Text.Length = 0 Then
            AttrArray(CategoryIndex).DWeight = -1
        Else
            AttrArray(CategoryIndex).DWeight = cboDWeight.Text
        End If
    End Sub

    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        ' Runs before the -1 check, so any category change ends the running command.
        MSApp.CommandState.StartDefaultCommand()
        ' Removing the selected category clears the selection first, and there is nothing to show.
        If cboCategory.SelectedIndex < 0 Then Exit Sub
        ' At this point CategoryIndex still names the category being left. Switching from 0 to 2,
        ' for example, saves the controls into slot 0 and then loads slot 2.
        If SaveOKFlag Then Call SaveCategory()
        Call ActivateCategory(cboCategory.SelectedIndex)
        CategoryIndex = cboCategory.SelectedIndex
    End Sub

    Private Sub lvKeyword_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvKeyword.SelectedIndexChanged
        ' This event also fires when the selection is cleared. StartHanko then runs with the
        ' previous SelectKeyword.
        Call StartHanko()
    End Sub

    ''' <summary>
    ''' Warns and returns False when the category has no level or no text style, which placing and
    ''' applying attributes both need.
    ''' </summary>
    Private Function HasLevelAndTStyle() As Boolean
        If cboLevel.Text.Length = 0 Then
            MessageBox.Show("このカテゴリのレイヤを指定してください", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If cboMStyle.Text.Length = 0 Then
            MessageBox.Show("このカテゴリの文字スタイルを指定してください", "注意", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Return True
    End Function

    Private Sub StartHanko()

        Try

            ' Validation comes first, so a missing level or text style stops here before anything
            ' is saved or started.
            If Not HasLevelAndTStyle() Then Exit Sub

            ' Saving first makes AttrArray(CategoryIndex) match the controls before it is handed
            ' to the command.
            Call SaveCategory()

            If lvKeyword.SelectedItems.Count > 0 Then SelectKeyword = lvKeyword.SelectedItems(0).Text

            ' The text style is looked up by the name in the combo, and must exist in the active
            ' design file.
            SelectTStyle = MSApp.ActiveDesignFile.TextStyles(cboMStyle.Text)

            MSApp.TopPosition = 0

            Dim FunFC As FUPlaceHikiText
            Dim FunNT As FUPlaceText
            Dim FunRT As FUReplaceText

            ' New mode places text, and chkLine chooses between FUPlaceHikiText and FUPlaceText.
            ' Replace mode starts FUReplaceText, with chkChangeAttr passed on.
            If rdoNew.Checked Then
                tsiMessage.Text = "文字を置く場所をクリックしてください"

                If chkLine.Checked Then
                    FunFC = New FUPlaceHikiText(MSApp)
                    FunFC.StartText(AttrArray(CategoryIndex), nudAngle.Value, SelectKeyword, SelectTStyle, chkLockAngle.Checked)
                Else
                    FunNT = New FUPlaceText(MSApp)
                    FunNT.StartText(AttrArray(CategoryIndex), nudAngle.Value, SelectKeyword, SelectTStyle)
                End If

            Else
                tsiMessage.Text = "文字図形を選択してください"

                FunRT = New FUReplaceText(MSApp)
                FunRT.StartText(AttrArray(CategoryIndex), nudAngle.Value, SelectKeyword, SelectTStyle, chkChangeAttr.Checked)
            End If
        Catch e As System.Runtime.InteropServices.COMException
            ' Any COM failure from the CAD application is handled here. The categories are written
            ' to settings.xml, the stored window size is restored, and the process ends.
            Call SaveCategory()
            Call WriteSettings()
            Me.Size = My.Settings.MainSize
            End
        End Try
    End Sub

    ''' <summary>
    ''' End stops the process without raising FormClosing. All saving, including My.Settings,
    ''' therefore happens here before the optional End.
    ''' </summary>
    Public Sub MSApp_Unload(ByVal DGNName As String) Handles MSApp.Unload
        Call SaveCategory()
        Call WriteSettings()
        Me.Size = My.Settings.MainSize
        My.Settings.Save()
        If RenkeiEndFlag Then End
    End Sub

    Private Sub tsiSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiSort.Click
        ' From the unsorted start, the first click sorts ascending. Because SaveCategory stores
        ' the displayed order, sorting also changes the saved keyword order.
        If lvKeyword.Sorting = SortOrder.Ascending Then
            lvKeyword.Sorting = SortOrder.Descending
        Else
            lvKeyword.Sorting = SortOrder.Ascending
        End If
    End Sub

    ''' <summary>
    ''' Copies the category to the CAD program's active settings. A negative colour or weight, or an
    ''' empty line style, falls back to ByLevel. Font, height, width and spacing are applied only
    ''' when set, and a height, width or spacing of 0 counts as unset. Like StartHanko, it requires
    ''' a level and a text style.
    ''' </summary>
    Private Sub tsiAttrActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsiAttrActive.Click
        If Not HasLevelAndTStyle() Then Exit Sub

        ' Saving first means the AttrArray values used below match the controls.
        If SaveOKFlag Then Call SaveCategory()

        Dim level As MicroStationDGN.Level
        Dim textstyle As MicroStationDGN.TextStyle

        ' Level and text style are looked up by the names in the combos.
        level = MSApp.ActiveDesignFile.Levels(cboLevel.Text)
        textstyle = MSApp.ActiveDesignFile.TextStyles(cboMStyle.Text)

        MSApp.ActiveSettings.Level = level
        MSApp.ActiveSettings.TextStyle = textstyle

        If AttrArray(CategoryIndex).Color < 0 Then
            MSApp.ActiveSettings.Color = MSApp.ByLevelColor
        Else
            MSApp.ActiveSettings.Color = AttrArray(CategoryIndex).Color
        End If

        If AttrArray(CategoryIndex).LStyle.Length = 0 Then
            MSApp.ActiveSettings.LineStyle = MSApp.ByLevelLineStyle
        Else
            MSApp.ActiveSettings.LineStyle = MSApp.ActiveDesignFile.LineStyles(AttrArray(CategoryIndex).LStyle)
        End If

        If AttrArray(CategoryIndex).Weight < 0 Then
            MSApp.ActiveSettings.LineWeight = MSApp.ByLevelLineWeight
        Else
            MSApp.ActiveSettings.LineWeight = AttrArray(CategoryIndex).Weight
        End If

        If AttrArray(CategoryIndex).Font.Length > 0 Then
            ' These changes apply to the text style that was just made active.
            MSApp.ActiveSettings.TextStyle.Font = MSApp.ActiveDesignFile.Fonts(AttrArray(CategoryIndex).Font)
        End If
        If AttrArray(CategoryIndex).THeight > 0 Then
            MSApp.ActiveSettings.TextStyle.Height = AttrArray(CategoryIndex).THeight
        End If
        If AttrArray(CategoryIndex).TWidth > 0 Then
            MSApp.ActiveSettings.TextStyle.Width = AttrArray(CategoryIndex).TWidth
        End If
        If AttrArray(CategoryIndex).TSpace > 0 Then
            MSApp.ActiveSettings.TextStyle.CharacterSpacing = AttrArray(CategoryIndex).TSpace
        End If

        tsiMessage.Text = "属性のアクティブ設定を変更しました"

    End Sub


    Private Sub btnSetAngle30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetAngle30.Click
        ' The preset buttons only set the control. The value reaches AttrArray on the next
        ' SaveCategory.
        nudAngle.Value = 30
    End Sub

    Private Sub btnSetAngle45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetAngle45.Click
        nudAngle.Value = 45
    End Sub

    Private Sub btnSetAngle90_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetAngle90.Click
        nudAngle.Value = 90
    End Sub

    Private Sub btnSetAngle330_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetAngle330.Click
        nudAngle.Value = 330
    End Sub

    Private Sub rdoReplace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNew.CheckedChanged, rdoReplace.CheckedChanged
        ' The line option is enabled only in new mode, angle lock only with the line option in new
        ' mode, and attribute change only in replace mode.
        chkLine.Enabled = rdoNew.Checked
        chkLockAngle.Enabled = rdoNew.Checked And chkLine.Checked
        chkChangeAttr.Enabled = rdoReplace.Checked
        ' CheckedChanged can fire while the form is being built, before Main_Load creates MSApp,
        ' so the Nothing check is needed.
        If MSApp Is Nothing = False Then MSApp.CommandState.StartDefaultCommand()
    End Sub

    Private Sub chkLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLine.CheckedChanged
        ' Keeps angle lock enabled only while both new mode and the line option are on.
        chkLockAngle.Enabled = rdoNew.Checked And chkLine.Checked
        If MSApp Is Nothing = False Then MSApp.CommandState.StartDefaultCommand()
    End Sub

    Private Sub chkLockAngle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLockAngle.CheckedChanged
        If MSApp Is Nothing = False Then MSApp.CommandState.StartDefaultCommand()
    End Sub

    Private Sub chkChangeAttr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangeAttr.CheckedChanged
        If MSApp Is Nothing = False Then MSApp.CommandState.StartDefaultCommand()
    End Sub

End Class
