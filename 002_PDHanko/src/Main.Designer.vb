<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.lblCategory = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tsiMessage = New System.Windows.Forms.ToolStripStatusLabel
        Me.cboCategory = New System.Windows.Forms.ComboBox
        Me.rdoNew = New System.Windows.Forms.RadioButton
        Me.gbMode = New System.Windows.Forms.GroupBox
        Me.chkLockAngle = New System.Windows.Forms.CheckBox
        Me.chkLine = New System.Windows.Forms.CheckBox
        Me.chkChangeAttr = New System.Windows.Forms.CheckBox
        Me.rdoReplace = New System.Windows.Forms.RadioButton
        Me.lvKeyword = New System.Windows.Forms.ListView
        Me.lviKeyword = New System.Windows.Forms.ColumnHeader
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsiInsert = New System.Windows.Forms.ToolStripButton
        Me.tsiEdit = New System.Windows.Forms.ToolStripButton
        Me.tsiDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsiSort = New System.Windows.Forms.ToolStripButton
        Me.tsiAttrActive = New System.Windows.Forms.ToolStripButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtTInterval = New System.Windows.Forms.TextBox
        Me.txtTWidth = New System.Windows.Forms.TextBox
        Me.txtTHeight = New System.Windows.Forms.TextBox
        Me.cboFont = New System.Windows.Forms.ComboBox
        Me.cboMStyle = New System.Windows.Forms.ComboBox
        Me.cboWeight = New System.Windows.Forms.ComboBox
        Me.cboLStyle = New System.Windows.Forms.ComboBox
        Me.cboColor = New System.Windows.Forms.ComboBox
        Me.cboLevel = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.cboDWeight = New System.Windows.Forms.ComboBox
        Me.cboDLStyle = New System.Windows.Forms.ComboBox
        Me.cboDColor = New System.Windows.Forms.ComboBox
        Me.cboDLevel = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.btnHelp = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnReadSetting = New System.Windows.Forms.Button
        Me.btnWriteSetting = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnChangeCategoryName = New System.Windows.Forms.Button
        Me.btnNewCategory = New System.Windows.Forms.Button
        Me.btnDeleteCategory = New System.Windows.Forms.Button
        Me.lblAngle = New System.Windows.Forms.Label
        Me.nudAngle = New System.Windows.Forms.NumericUpDown
        Me.OFD = New System.Windows.Forms.OpenFileDialog
        Me.SFD = New System.Windows.Forms.SaveFileDialog
        Me.CMS1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmiRenkeiEnd = New System.Windows.Forms.ToolStripMenuItem
        Me.cmiTopMost = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmiRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSetAngle30 = New System.Windows.Forms.Button
        Me.btnSetAngle45 = New System.Windows.Forms.Button
        Me.btnSetAngle90 = New System.Windows.Forms.Button
        Me.btnSetAngle330 = New System.Windows.Forms.Button
        Me.StatusStrip1.SuspendLayout()
        Me.gbMode.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CMS1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.Location = New System.Drawing.Point(3, 70)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(41, 12)
        Me.lblCategory.TabIndex = 0
        Me.lblCategory.Text = "カテゴリ:"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsiMessage})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 412)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(252, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsiMessage
        '
        Me.tsiMessage.Name = "tsiMessage"
        Me.tsiMessage.Size = New System.Drawing.Size(237, 17)
        Me.tsiMessage.Spring = True
        Me.tsiMessage.Text = "レディ"
        Me.tsiMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCategory
        '
        Me.cboCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(46, 66)
        Me.cboCategory.MaxDropDownItems = 20
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(202, 20)
        Me.cboCategory.TabIndex = 2
        '
        'rdoNew
        '
        Me.rdoNew.AutoSize = True
        Me.rdoNew.Checked = True
        Me.rdoNew.Location = New System.Drawing.Point(13, 16)
        Me.rdoNew.Name = "rdoNew"
        Me.rdoNew.Size = New System.Drawing.Size(47, 16)
        Me.rdoNew.TabIndex = 3
        Me.rdoNew.TabStop = True
        Me.rdoNew.Text = "新規"
        Me.rdoNew.UseVisualStyleBackColor = True
        '
        'gbMode
        '
        Me.gbMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbMode.Controls.Add(Me.chkLockAngle)
        Me.gbMode.Controls.Add(Me.chkLine)
        Me.gbMode.Controls.Add(Me.chkChangeAttr)
        Me.gbMode.Controls.Add(Me.rdoReplace)
        Me.gbMode.Controls.Add(Me.rdoNew)
        Me.gbMode.Location = New System.Drawing.Point(3, 1)
        Me.gbMode.Name = "gbMode"
        Me.gbMode.Size = New System.Drawing.Size(245, 59)
        Me.gbMode.TabIndex = 4
        Me.gbMode.TabStop = False
        Me.gbMode.Text = "モード"
        '
        'chkLockAngle
        '
        Me.chkLockAngle.AutoSize = True
        Me.chkLockAngle.Location = New System.Drawing.Point(161, 16)
        Me.chkLockAngle.Name = "chkLockAngle"
        Me.chkLockAngle.Size = New System.Drawing.Size(72, 16)
        Me.chkLockAngle.TabIndex = 7
        Me.chkLockAngle.Text = "角度固定"
        Me.chkLockAngle.UseVisualStyleBackColor = True
        '
        'chkLine
        '
        Me.chkLine.AutoSize = True
        Me.chkLine.Location = New System.Drawing.Point(77, 16)
        Me.chkLine.Name = "chkLine"
        Me.chkLine.Size = New System.Drawing.Size(78, 16)
        Me.chkLine.TabIndex = 6
        Me.chkLine.Text = "引出線つき"
        Me.chkLine.UseVisualStyleBackColor = True
        '
        'chkChangeAttr
        '
        Me.chkChangeAttr.AutoSize = True
        Me.chkChangeAttr.Location = New System.Drawing.Point(77, 38)
        Me.chkChangeAttr.Name = "chkChangeAttr"
        Me.chkChangeAttr.Size = New System.Drawing.Size(81, 16)
        Me.chkChangeAttr.TabIndex = 5
        Me.chkChangeAttr.Text = "属性も変更"
        Me.chkChangeAttr.UseVisualStyleBackColor = True
        '
        'rdoReplace
        '
        Me.rdoReplace.AutoSize = True
        Me.rdoReplace.Location = New System.Drawing.Point(13, 38)
        Me.rdoReplace.Name = "rdoReplace"
        Me.rdoReplace.Size = New System.Drawing.Size(47, 16)
        Me.rdoReplace.TabIndex = 4
        Me.rdoReplace.TabStop = True
        Me.rdoReplace.Text = "置換"
        Me.rdoReplace.UseVisualStyleBackColor = True
        '
        'lvKeyword
        '
        Me.lvKeyword.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lviKeyword})
        Me.lvKeyword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvKeyword.FullRowSelect = True
        Me.lvKeyword.GridLines = True
        Me.lvKeyword.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvKeyword.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.lvKeyword.Location = New System.Drawing.Point(3, 25)
        Me.lvKeyword.Name = "lvKeyword"
        Me.lvKeyword.Size = New System.Drawing.Size(235, 236)
        Me.lvKeyword.TabIndex = 5
        Me.lvKeyword.UseCompatibleStateImageBehavior = False
        Me.lvKeyword.View = System.Windows.Forms.View.Details
        '
        'lviKeyword
        '
        Me.lviKeyword.Text = "キーワード"
        Me.lviKeyword.Width = 195
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsiInsert, Me.tsiEdit, Me.tsiDelete, Me.ToolStripSeparator1, Me.tsiSort, Me.tsiAttrActive})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(235, 22)
        Me.ToolStrip1.TabIndex = 8
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsiInsert
        '
        Me.tsiInsert.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsiInsert.Image = CType(resources.GetObject("tsiInsert.Image"), System.Drawing.Image)
        Me.tsiInsert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsiInsert.Name = "tsiInsert"
        Me.tsiInsert.Size = New System.Drawing.Size(23, 19)
        Me.tsiInsert.Text = "追加"
        '
        'tsiEdit
        '
        Me.tsiEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsiEdit.Image = CType(resources.GetObject("tsiEdit.Image"), System.Drawing.Image)
        Me.tsiEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsiEdit.Name = "tsiEdit"
        Me.tsiEdit.Size = New System.Drawing.Size(23, 19)
        Me.tsiEdit.Text = "変更"
        '
        'tsiDelete
        '
        Me.tsiDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsiDelete.Image = CType(resources.GetObject("tsiDelete.Image"), System.Drawing.Image)
        Me.tsiDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsiDelete.Name = "tsiDelete"
        Me.tsiDelete.Size = New System.Drawing.Size(23, 19)
        Me.tsiDelete.Text = "削除"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 22)
        '
        'tsiSort
        '
        Me.tsiSort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsiSort.Image = CType(resources.GetObject("tsiSort.Image"), System.Drawing.Image)
        Me.tsiSort.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsiSort.Name = "tsiSort"
        Me.tsiSort.Size = New System.Drawing.Size(23, 19)
        Me.tsiSort.Text = "並べ替え"
        '
        'tsiAttrActive
        '
        Me.tsiAttrActive.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsiAttrActive.Image = CType(resources.GetObject("tsiAttrActive.Image"), System.Drawing.Image)
        Me.tsiAttrActive.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsiAttrActive.Name = "tsiAttrActive"
        Me.tsiAttrActive.Size = New System.Drawing.Size(23, 19)
        Me.tsiAttrActive.Text = "属性をアクティブ設定する"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(3, 92)
        Me.TabControl1.MinimumSize = New System.Drawing.Size(100, 100)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(249, 289)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lvKeyword)
        Me.TabPage1.Controls.Add(Me.ToolStrip1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(241, 264)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "キーワード"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.txtTInterval)
        Me.TabPage2.Controls.Add(Me.txtTWidth)
        Me.TabPage2.Controls.Add(Me.txtTHeight)
        Me.TabPage2.Controls.Add(Me.cboFont)
        Me.TabPage2.Controls.Add(Me.cboMStyle)
        Me.TabPage2.Controls.Add(Me.cboWeight)
        Me.TabPage2.Controls.Add(Me.cboLStyle)
        Me.TabPage2.Controls.Add(Me.cboColor)
        Me.TabPage2.Controls.Add(Me.cboLevel)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(241, 264)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "属性"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(50, 227)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(126, 24)
        Me.Label11.TabIndex = 18
        Me.Label11.Text = "空欄はByLevel、または" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "文字スタイルを使用します"
        '
        'txtTInterval
        '
        Me.txtTInterval.Location = New System.Drawing.Point(67, 200)
        Me.txtTInterval.Name = "txtTInterval"
        Me.txtTInterval.Size = New System.Drawing.Size(87, 19)
        Me.txtTInterval.TabIndex = 17
        '
        'txtTWidth
        '
        Me.txtTWidth.Location = New System.Drawing.Point(67, 176)
        Me.txtTWidth.Name = "txtTWidth"
        Me.txtTWidth.Size = New System.Drawing.Size(87, 19)
        Me.txtTWidth.TabIndex = 16
        '
        'txtTHeight
        '
        Me.txtTHeight.Location = New System.Drawing.Point(67, 152)
        Me.txtTHeight.Name = "txtTHeight"
        Me.txtTHeight.Size = New System.Drawing.Size(87, 19)
        Me.txtTHeight.TabIndex = 15
        '
        'cboFont
        '
        Me.cboFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFont.FormattingEnabled = True
        Me.cboFont.ItemHeight = 12
        Me.cboFont.Location = New System.Drawing.Point(67, 128)
        Me.cboFont.MaxDropDownItems = 20
        Me.cboFont.Name = "cboFont"
        Me.cboFont.Size = New System.Drawing.Size(162, 20)
        Me.cboFont.TabIndex = 14
        '
        'cboMStyle
        '
        Me.cboMStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMStyle.FormattingEnabled = True
        Me.cboMStyle.ItemHeight = 12
        Me.cboMStyle.Location = New System.Drawing.Point(67, 104)
        Me.cboMStyle.MaxDropDownItems = 20
        Me.cboMStyle.Name = "cboMStyle"
        Me.cboMStyle.Size = New System.Drawing.Size(162, 20)
        Me.cboMStyle.TabIndex = 13
        '
        'cboWeight
        '
        Me.cboWeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWeight.FormattingEnabled = True
        Me.cboWeight.ItemHeight = 12
        Me.cboWeight.Location = New System.Drawing.Point(67, 80)
        Me.cboWeight.MaxDropDownItems = 20
        Me.cboWeight.Name = "cboWeight"
        Me.cboWeight.Size = New System.Drawing.Size(87, 20)
        Me.cboWeight.TabIndex = 12
        '
        'cboLStyle
        '
        Me.cboLStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLStyle.FormattingEnabled = True
        Me.cboLStyle.ItemHeight = 12
        Me.cboLStyle.Location = New System.Drawing.Point(67, 56)
        Me.cboLStyle.MaxDropDownItems = 20
        Me.cboLStyle.Name = "cboLStyle"
        Me.cboLStyle.Size = New System.Drawing.Size(162, 20)
        Me.cboLStyle.TabIndex = 11
        '
        'cboColor
        '
        Me.cboColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor.FormattingEnabled = True
        Me.cboColor.ItemHeight = 12
        Me.cboColor.Location = New System.Drawing.Point(67, 32)
        Me.cboColor.MaxDropDownItems = 20
        Me.cboColor.Name = "cboColor"
        Me.cboColor.Size = New System.Drawing.Size(87, 20)
        Me.cboColor.TabIndex = 10
        '
        'cboLevel
        '
        Me.cboLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLevel.FormattingEnabled = True
        Me.cboLevel.ItemHeight = 12
        Me.cboLevel.Location = New System.Drawing.Point(67, 8)
        Me.cboLevel.MaxDropDownItems = 20
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.Size = New System.Drawing.Size(162, 20)
        Me.cboLevel.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 203)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 12)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "文字間隔:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(46, 179)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(19, 12)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "幅:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(38, 155)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 12)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "高さ:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(32, 132)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 12)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "ﾌｫﾝﾄ:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 12)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "文字ｽﾀｲﾙ:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(34, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 12)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "線幅:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(34, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "線種:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(46, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "色:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(34, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "画層:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.cboDWeight)
        Me.TabPage4.Controls.Add(Me.cboDLStyle)
        Me.TabPage4.Controls.Add(Me.cboDColor)
        Me.TabPage4.Controls.Add(Me.cboDLevel)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Location = New System.Drawing.Point(4, 21)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(241, 264)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "引出"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'cboDWeight
        '
        Me.cboDWeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDWeight.FormattingEnabled = True
        Me.cboDWeight.ItemHeight = 12
        Me.cboDWeight.Location = New System.Drawing.Point(67, 80)
        Me.cboDWeight.MaxDropDownItems = 20
        Me.cboDWeight.Name = "cboDWeight"
        Me.cboDWeight.Size = New System.Drawing.Size(87, 20)
        Me.cboDWeight.TabIndex = 20
        '
        'cboDLStyle
        '
        Me.cboDLStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDLStyle.FormattingEnabled = True
        Me.cboDLStyle.ItemHeight = 12
        Me.cboDLStyle.Location = New System.Drawing.Point(67, 56)
        Me.cboDLStyle.MaxDropDownItems = 20
        Me.cboDLStyle.Name = "cboDLStyle"
        Me.cboDLStyle.Size = New System.Drawing.Size(162, 20)
        Me.cboDLStyle.TabIndex = 19
        '
        'cboDColor
        '
        Me.cboDColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDColor.FormattingEnabled = True
        Me.cboDColor.ItemHeight = 12
        Me.cboDColor.Location = New System.Drawing.Point(67, 32)
        Me.cboDColor.MaxDropDownItems = 20
        Me.cboDColor.Name = "cboDColor"
        Me.cboDColor.Size = New System.Drawing.Size(87, 20)
        Me.cboDColor.TabIndex = 18
        '
        'cboDLevel
        '
        Me.cboDLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDLevel.FormattingEnabled = True
        Me.cboDLevel.ItemHeight = 12
        Me.cboDLevel.Location = New System.Drawing.Point(67, 8)
        Me.cboDLevel.MaxDropDownItems = 20
        Me.cboDLevel.Name = "cboDLevel"
        Me.cboDLevel.Size = New System.Drawing.Size(162, 20)
        Me.cboDLevel.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(34, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 12)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "線幅:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(34, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 12)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "線種:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(46, 36)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(19, 12)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "色:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(34, 12)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(31, 12)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "画層:"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnHelp)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(241, 264)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "設定"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(146, 230)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(64, 21)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "ヘルプ"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnReadSetting)
        Me.GroupBox2.Controls.Add(Me.btnWriteSetting)
        Me.GroupBox2.Location = New System.Drawing.Point(23, 116)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(194, 76)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "設定ファイル"
        '
        'btnReadSetting
        '
        Me.btnReadSetting.Location = New System.Drawing.Point(13, 18)
        Me.btnReadSetting.Name = "btnReadSetting"
        Me.btnReadSetting.Size = New System.Drawing.Size(168, 22)
        Me.btnReadSetting.TabIndex = 1
        Me.btnReadSetting.Text = "設定ファイルの読込み"
        Me.btnReadSetting.UseVisualStyleBackColor = True
        '
        'btnWriteSetting
        '
        Me.btnWriteSetting.Location = New System.Drawing.Point(13, 46)
        Me.btnWriteSetting.Name = "btnWriteSetting"
        Me.btnWriteSetting.Size = New System.Drawing.Size(168, 22)
        Me.btnWriteSetting.TabIndex = 2
        Me.btnWriteSetting.Text = "設定ファイルの書き出し"
        Me.btnWriteSetting.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnChangeCategoryName)
        Me.GroupBox1.Controls.Add(Me.btnNewCategory)
        Me.GroupBox1.Controls.Add(Me.btnDeleteCategory)
        Me.GroupBox1.Location = New System.Drawing.Point(23, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(194, 104)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "カテゴリの設定"
        '
        'btnChangeCategoryName
        '
        Me.btnChangeCategoryName.Location = New System.Drawing.Point(13, 46)
        Me.btnChangeCategoryName.Name = "btnChangeCategoryName"
        Me.btnChangeCategoryName.Size = New System.Drawing.Size(168, 22)
        Me.btnChangeCategoryName.TabIndex = 6
        Me.btnChangeCategoryName.Text = "カテゴリ名の変更"
        Me.btnChangeCategoryName.UseVisualStyleBackColor = True
        '
        'btnNewCategory
        '
        Me.btnNewCategory.Location = New System.Drawing.Point(13, 18)
        Me.btnNewCategory.Name = "btnNewCategory"
        Me.btnNewCategory.Size = New System.Drawing.Size(168, 22)
        Me.btnNewCategory.TabIndex = 4
        Me.btnNewCategory.Text = "カテゴリの作成"
        Me.btnNewCategory.UseVisualStyleBackColor = True
        '
        'btnDeleteCategory
        '
        Me.btnDeleteCategory.Location = New System.Drawing.Point(13, 74)
        Me.btnDeleteCategory.Name = "btnDeleteCategory"
        Me.btnDeleteCategory.Size = New System.Drawing.Size(168, 22)
        Me.btnDeleteCategory.TabIndex = 5
        Me.btnDeleteCategory.Text = "カテゴリの削除"
        Me.btnDeleteCategory.UseVisualStyleBackColor = True
        '
        'lblAngle
        '
        Me.lblAngle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblAngle.AutoSize = True
        Me.lblAngle.Location = New System.Drawing.Point(3, 388)
        Me.lblAngle.Name = "lblAngle"
        Me.lblAngle.Size = New System.Drawing.Size(31, 12)
        Me.lblAngle.TabIndex = 0
        Me.lblAngle.Text = "角度:"
        '
        'nudAngle
        '
        Me.nudAngle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudAngle.Increment = New Decimal(New Integer() {30, 0, 0, 0})
        Me.nudAngle.Location = New System.Drawing.Point(36, 385)
        Me.nudAngle.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.nudAngle.Name = "nudAngle"
        Me.nudAngle.Size = New System.Drawing.Size(65, 19)
        Me.nudAngle.TabIndex = 2
        '
        'OFD
        '
        Me.OFD.Filter = "XMLファイル(*.xml)|*.xml"
        Me.OFD.Title = "設定ファイルを読み込む"
        '
        'SFD
        '
        Me.SFD.FileName = "Settings.xml"
        Me.SFD.Filter = "XMLファイル(*.xml)|*.xml"
        Me.SFD.Title = "設定ファイルを書き出す"
        '
        'CMS1
        '
        Me.CMS1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmiRenkeiEnd, Me.cmiTopMost, Me.ToolStripMenuItem1, Me.cmiRefresh})
        Me.CMS1.Name = "CMS1"
        Me.CMS1.Size = New System.Drawing.Size(203, 76)
        '
        'cmiRenkeiEnd
        '
        Me.cmiRenkeiEnd.CheckOnClick = True
        Me.cmiRenkeiEnd.Name = "cmiRenkeiEnd"
        Me.cmiRenkeiEnd.Size = New System.Drawing.Size(202, 22)
        Me.cmiRenkeiEnd.Text = "PowerDraftと連携終了する"
        '
        'cmiTopMost
        '
        Me.cmiTopMost.Checked = True
        Me.cmiTopMost.CheckOnClick = True
        Me.cmiTopMost.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cmiTopMost.Name = "cmiTopMost"
        Me.cmiTopMost.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.cmiTopMost.Size = New System.Drawing.Size(202, 22)
        Me.cmiTopMost.Text = "常に手前に表示"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(199, 6)
        '
        'cmiRefresh
        '
        Me.cmiRefresh.Name = "cmiRefresh"
        Me.cmiRefresh.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.cmiRefresh.Size = New System.Drawing.Size(202, 22)
        Me.cmiRefresh.Text = "リフレッシュ"
        '
        'btnSetAngle30
        '
        Me.btnSetAngle30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSetAngle30.Location = New System.Drawing.Point(104, 383)
        Me.btnSetAngle30.Name = "btnSetAngle30"
        Me.btnSetAngle30.Size = New System.Drawing.Size(35, 22)
        Me.btnSetAngle30.TabIndex = 5
        Me.btnSetAngle30.Text = "30"
        Me.btnSetAngle30.UseVisualStyleBackColor = True
        '
        'btnSetAngle45
        '
        Me.btnSetAngle45.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSetAngle45.Location = New System.Drawing.Point(139, 383)
        Me.btnSetAngle45.Name = "btnSetAngle45"
        Me.btnSetAngle45.Size = New System.Drawing.Size(35, 22)
        Me.btnSetAngle45.TabIndex = 6
        Me.btnSetAngle45.Text = "45"
        Me.btnSetAngle45.UseVisualStyleBackColor = True
        '
        'btnSetAngle90
        '
        Me.btnSetAngle90.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSetAngle90.Location = New System.Drawing.Point(174, 383)
        Me.btnSetAngle90.Name = "btnSetAngle90"
        Me.btnSetAngle90.Size = New System.Drawing.Size(35, 22)
        Me.btnSetAngle90.TabIndex = 7
        Me.btnSetAngle90.Text = "90"
        Me.btnSetAngle90.UseVisualStyleBackColor = True
        '
        'btnSetAngle330
        '
        Me.btnSetAngle330.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSetAngle330.Location = New System.Drawing.Point(209, 383)
        Me.btnSetAngle330.Name = "btnSetAngle330"
        Me.btnSetAngle330.Size = New System.Drawing.Size(35, 22)
        Me.btnSetAngle330.TabIndex = 8
        Me.btnSetAngle330.Text = "330"
        Me.btnSetAngle330.UseVisualStyleBackColor = True
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(252, 434)
        Me.ContextMenuStrip = Me.CMS1
        Me.Controls.Add(Me.btnSetAngle330)
        Me.Controls.Add(Me.btnSetAngle90)
        Me.Controls.Add(Me.btnSetAngle45)
        Me.Controls.Add(Me.btnSetAngle30)
        Me.Controls.Add(Me.lblAngle)
        Me.Controls.Add(Me.nudAngle)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.gbMode)
        Me.Controls.Add(Me.cboCategory)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lblCategory)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", Global.PD_Hanko.My.MySettings.Default, "MainLocation", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = Global.PD_Hanko.My.MySettings.Default.MainLocation
        Me.Name = "Main"
        Me.Text = "はんこ文字"
        Me.TopMost = True
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.gbMode.ResumeLayout(False)
        Me.gbMode.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CMS1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents rdoNew As System.Windows.Forms.RadioButton
    Friend WithEvents gbMode As System.Windows.Forms.GroupBox
    Friend WithEvents rdoReplace As System.Windows.Forms.RadioButton
    Friend WithEvents lvKeyword As System.Windows.Forms.ListView
    Friend WithEvents lviKeyword As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkChangeAttr As System.Windows.Forms.CheckBox
    Friend WithEvents tsiMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsiInsert As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsiDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblAngle As System.Windows.Forms.Label
    Friend WithEvents nudAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtTHeight As System.Windows.Forms.TextBox
    Friend WithEvents cboFont As System.Windows.Forms.ComboBox
    Friend WithEvents cboMStyle As System.Windows.Forms.ComboBox
    Friend WithEvents cboWeight As System.Windows.Forms.ComboBox
    Friend WithEvents cboLStyle As System.Windows.Forms.ComboBox
    Friend WithEvents cboColor As System.Windows.Forms.ComboBox
    Friend WithEvents cboLevel As System.Windows.Forms.ComboBox
    Friend WithEvents txtTInterval As System.Windows.Forms.TextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents btnReadSetting As System.Windows.Forms.Button
    Friend WithEvents btnWriteSetting As System.Windows.Forms.Button
    Friend WithEvents btnDeleteCategory As System.Windows.Forms.Button
    Friend WithEvents btnNewCategory As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SFD As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnChangeCategoryName As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents CMS1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmiRenkeiEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmiTopMost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmiRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsiEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsiSort As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsiAttrActive As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSetAngle30 As System.Windows.Forms.Button
    Friend WithEvents btnSetAngle45 As System.Windows.Forms.Button
    Friend WithEvents btnSetAngle90 As System.Windows.Forms.Button
    Friend WithEvents btnSetAngle330 As System.Windows.Forms.Button
    Friend WithEvents chkLine As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockAngle As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents cboDWeight As System.Windows.Forms.ComboBox
    Friend WithEvents cboDLStyle As System.Windows.Forms.ComboBox
    Friend WithEvents cboDColor As System.Windows.Forms.ComboBox
    Friend WithEvents cboDLevel As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
