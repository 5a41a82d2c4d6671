Partial Class frmNewTamilNote
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripFilename = New System.Windows.Forms.ToolStripLabel()
        Me.NewDocumentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenTxtRtfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UnicodeTamilOnOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TamilUnicodeType2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LtTmFontOnOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FontSelectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeEncodingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoLoadThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveThisDocOnStartupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.CmnuCutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmnuCopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmnuPasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.FontFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WrapTextOnOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowTopMostOnOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitApplicationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertPictureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DateTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.addRunner1 = New System.Windows.Forms.Timer(Me.components)
        Me.ServerCheck = New System.Windows.Forms.Timer(Me.components)
        Me.NetConnect = New System.Windows.Forms.Timer(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FntName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FntSize = New System.Windows.Forms.Label()
        Me.FntListBox1 = New System.Windows.Forms.ListBox()
        Me.MiniPreview = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.FindGroup = New System.Windows.Forms.GroupBox()
        Me.lblFindWhat = New System.Windows.Forms.Label()
        Me.txtFind = New System.Windows.Forms.TextBox()
        Me.lblReplaceWhat = New System.Windows.Forms.Label()
        Me.txtReplace = New System.Windows.Forms.TextBox()
        Me.chkCase = New System.Windows.Forms.CheckBox()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.btnReplace = New System.Windows.Forms.Button()
        Me.btnReplaceAll = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.chkUni2 = New System.Windows.Forms.CheckBox()
        Me.OpenType = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TfType0 = New System.Windows.Forms.RadioButton()
        Me.TfTypeAscii = New System.Windows.Forms.RadioButton()
        Me.TfTypeUnicode = New System.Windows.Forms.RadioButton()
        Me.TfTypeUTF32 = New System.Windows.Forms.RadioButton()
        Me.TfTypeUTF7 = New System.Windows.Forms.RadioButton()
        Me.TfTypeUTF8 = New System.Windows.Forms.RadioButton()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SettingGroup = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ALoSaveList = New System.Windows.Forms.ListBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.FullpathALlist = New System.Windows.Forms.Label()
        Me.AutoSaveCheck = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSaveEncode = New System.Windows.Forms.ComboBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtOpen = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ClosePic = New System.Windows.Forms.PictureBox()
        Me.ShrinkPic = New System.Windows.Forms.PictureBox()
        Me.ResizePic = New System.Windows.Forms.PictureBox()
        Me.FFlbl = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.KeyStatus = New System.Windows.Forms.Label()
        Me.LblDown = New System.Windows.Forms.Label()
        Me.rtBox1 = New System.Windows.Forms.RichTextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.LtType2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.FindGroup.SuspendLayout()
        Me.OpenType.SuspendLayout()
        Me.SettingGroup.SuspendLayout()
        Me.txtOpen.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = True
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1, Me.ToolStripFilename})
        Me.ToolStrip1.Location = New System.Drawing.Point(1, 1)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewDocumentToolStripMenuItem, Me.OpenTxtRtfToolStripMenuItem, Me.SaveToolStripMenuItem, Me.ToolStripMenuItem1, Me.UnicodeTamilOnOffToolStripMenuItem, Me.TamilUnicodeType2ToolStripMenuItem, Me.LtTmFontOnOffToolStripMenuItem, Me.ToolStripMenuItem2, Me.FontSelectToolStripMenuItem, Me.FindToolStripMenuItem, Me.ChangeEncodingToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.ToolStripMenuItem4, Me.HelpToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Text = "Menu"
        '
        'ToolStripFilename
        '
        Me.ToolStripFilename.Name = "ToolStripFilename"
        Me.ToolStripFilename.Text = "UnTittled"
        '
        'NewDocumentToolStripMenuItem
        '
        Me.NewDocumentToolStripMenuItem.Name = "NewDocumentToolStripMenuItem"
        Me.NewDocumentToolStripMenuItem.Text = "New document"
        '
        'OpenTxtRtfToolStripMenuItem
        '
        Me.OpenTxtRtfToolStripMenuItem.Name = "OpenTxtRtfToolStripMenuItem"
        Me.OpenTxtRtfToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'UnicodeTamilOnOffToolStripMenuItem
        '
        Me.UnicodeTamilOnOffToolStripMenuItem.Name = "UnicodeTamilOnOffToolStripMenuItem"
        Me.UnicodeTamilOnOffToolStripMenuItem.Text = "Unicode Tamil on/off"
        '
        'TamilUnicodeType2ToolStripMenuItem
        '
        Me.TamilUnicodeType2ToolStripMenuItem.Name = "TamilUnicodeType2ToolStripMenuItem"
        Me.TamilUnicodeType2ToolStripMenuItem.Text = "Tamil Unicode type 2"
        '
        'LtTmFontOnOffToolStripMenuItem
        '
        Me.LtTmFontOnOffToolStripMenuItem.Name = "LtTmFontOnOffToolStripMenuItem"
        Me.LtTmFontOnOffToolStripMenuItem.Text = "LtTm font on/off"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        '
        'FontSelectToolStripMenuItem
        '
        Me.FontSelectToolStripMenuItem.Name = "FontSelectToolStripMenuItem"
        Me.FontSelectToolStripMenuItem.Text = "Font select"
        '
        'FindToolStripMenuItem
        '
        Me.FindToolStripMenuItem.Name = "FindToolStripMenuItem"
        Me.FindToolStripMenuItem.Text = "Find"
        '
        'ChangeEncodingToolStripMenuItem
        '
        Me.ChangeEncodingToolStripMenuItem.Name = "ChangeEncodingToolStripMenuItem"
        Me.ChangeEncodingToolStripMenuItem.Text = "Change encoding"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Text = "Settings"
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutoLoadThis, Me.SaveThisDocOnStartupToolStripMenuItem})
        '
        'AutoLoadThis
        '
        Me.AutoLoadThis.Name = "AutoLoadThis"
        Me.AutoLoadThis.Text = "Open this document on startup"
        '
        'SaveThisDocOnStartupToolStripMenuItem
        '
        Me.SaveThisDocOnStartupToolStripMenuItem.Name = "SaveThisDocOnStartupToolStripMenuItem"
        Me.SaveThisDocOnStartupToolStripMenuItem.Text = "Save and open this document on startup"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.ToolStripMenuItem5, Me.CmnuCutToolStripMenuItem, Me.CmnuCopyToolStripMenuItem, Me.CmnuPasteToolStripMenuItem, Me.ToolStripMenuItem6, Me.FontFormatToolStripMenuItem, Me.WrapTextOnOffToolStripMenuItem, Me.WindowTopMostOnOffToolStripMenuItem, Me.ToolStripMenuItem7, Me.ExitApplicationToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        '
        'CmnuCutToolStripMenuItem
        '
        Me.CmnuCutToolStripMenuItem.Name = "CmnuCutToolStripMenuItem"
        Me.CmnuCutToolStripMenuItem.Text = "Cut"
        '
        'CmnuCopyToolStripMenuItem
        '
        Me.CmnuCopyToolStripMenuItem.Name = "CmnuCopyToolStripMenuItem"
        Me.CmnuCopyToolStripMenuItem.Text = "Copy"
        '
        'CmnuPasteToolStripMenuItem
        '
        Me.CmnuPasteToolStripMenuItem.Name = "CmnuPasteToolStripMenuItem"
        Me.CmnuPasteToolStripMenuItem.Text = "Paste"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        '
        'FontFormatToolStripMenuItem
        '
        Me.FontFormatToolStripMenuItem.Name = "FontFormatToolStripMenuItem"
        Me.FontFormatToolStripMenuItem.Text = "Font format"
        '
        'WrapTextOnOffToolStripMenuItem
        '
        Me.WrapTextOnOffToolStripMenuItem.Name = "WrapTextOnOffToolStripMenuItem"
        Me.WrapTextOnOffToolStripMenuItem.Text = "Word wrap on/off"
        Me.WrapTextOnOffToolStripMenuItem.Checked = True
        Me.WrapTextOnOffToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        '
        'WindowTopMostOnOffToolStripMenuItem
        '
        Me.WindowTopMostOnOffToolStripMenuItem.Name = "WindowTopMostOnOffToolStripMenuItem"
        Me.WindowTopMostOnOffToolStripMenuItem.Text = "Window top-most on/off"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        '
        'ExitApplicationToolStripMenuItem
        '
        Me.ExitApplicationToolStripMenuItem.Name = "ExitApplicationToolStripMenuItem"
        Me.ExitApplicationToolStripMenuItem.Text = "Exit application"
        '
        'SaveCloseToolStripMenuItem
        '
        Me.SaveCloseToolStripMenuItem.Name = "SaveCloseToolStripMenuItem"
        Me.SaveCloseToolStripMenuItem.Text = "Save and close"
        '
        'InsertPictureToolStripMenuItem
        '
        Me.InsertPictureToolStripMenuItem.Name = "InsertPictureToolStripMenuItem"
        Me.InsertPictureToolStripMenuItem.Text = "Insert picture"
        '
        'InsertTextToolStripMenuItem
        '
        Me.InsertTextToolStripMenuItem.Name = "InsertTextToolStripMenuItem"
        Me.InsertTextToolStripMenuItem.Text = "Insert text"
        '
        'DateTimeToolStripMenuItem
        '
        Me.DateTimeToolStripMenuItem.Name = "DateTimeToolStripMenuItem"
        Me.DateTimeToolStripMenuItem.Text = "Date and time"
        '
        'CustomListToolStripMenuItem
        '
        Me.CustomListToolStripMenuItem.Name = "CustomListToolStripMenuItem"
        Me.CustomListToolStripMenuItem.Text = "Custom list"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        ' The art is missing: ten blank placeholders keep indexes 5, 8 and 9 readable.
        For i As Integer = 0 To 9
            Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
        Next
        '
        'addRunner1
        '
        '
        'ServerCheck
        '
        '
        'NetConnect
        '
        '
        'OpenFileDialog1
        '
        '
        'SaveFileDialog1
        '
        '
        'ColorDialog1
        '
        '
        'HelpProvider1
        '
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.FntName)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.FntSize)
        Me.GroupBox1.Controls.Add(Me.FntListBox1)
        Me.GroupBox1.Controls.Add(Me.MiniPreview)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button12)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button9)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.Button10)
        Me.GroupBox1.Controls.Add(Me.Button11)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Location = New System.Drawing.Point(40, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 220)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Fonts"
        Me.GroupBox1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(280, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "X"
        '
        'FntName
        '
        Me.FntName.Location = New System.Drawing.Point(8, 20)
        Me.FntName.Name = "FntName"
        Me.FntName.Size = New System.Drawing.Size(180, 20)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(196, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Size"
        '
        'FntSize
        '
        Me.FntSize.AutoSize = True
        Me.FntSize.Location = New System.Drawing.Point(232, 23)
        Me.FntSize.Name = "FntSize"
        Me.FntSize.Text = "12"
        '
        'FntListBox1
        '
        Me.FntListBox1.Location = New System.Drawing.Point(8, 46)
        Me.FntListBox1.Name = "FntListBox1"
        Me.FntListBox1.Size = New System.Drawing.Size(180, 160)
        '
        'MiniPreview
        '
        Me.MiniPreview.Location = New System.Drawing.Point(196, 46)
        Me.MiniPreview.Name = "MiniPreview"
        Me.MiniPreview.Size = New System.Drawing.Size(96, 50)
        Me.MiniPreview.Text = ""
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(196, 100)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(24, 24)
        Me.Button4.Text = "B"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(222, 100)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(24, 24)
        Me.Button5.Text = "I"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(248, 100)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(24, 24)
        Me.Button6.Text = "U"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(274, 100)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(24, 24)
        Me.Button12.Text = "S"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(196, 128)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(24, 24)
        Me.Button7.Text = "L"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(222, 128)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(24, 24)
        Me.Button9.Text = "C"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(248, 128)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(24, 24)
        Me.Button8.Text = "R"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(196, 156)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(48, 24)
        Me.Button10.Text = "Color"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(246, 156)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(48, 24)
        Me.Button11.Text = "Back"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(196, 184)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(98, 24)
        Me.Button3.Text = "Table"
        '
        'FindGroup
        '
        Me.FindGroup.Controls.Add(Me.lblFindWhat)
        Me.FindGroup.Controls.Add(Me.txtFind)
        Me.FindGroup.Controls.Add(Me.lblReplaceWhat)
        Me.FindGroup.Controls.Add(Me.txtReplace)
        Me.FindGroup.Controls.Add(Me.chkCase)
        Me.FindGroup.Controls.Add(Me.btnFind)
        Me.FindGroup.Controls.Add(Me.btnReplace)
        Me.FindGroup.Controls.Add(Me.btnReplaceAll)
        Me.FindGroup.Controls.Add(Me.Button16)
        Me.FindGroup.Controls.Add(Me.chkUni2)
        Me.FindGroup.Location = New System.Drawing.Point(40, 40)
        Me.FindGroup.Name = "FindGroup"
        Me.FindGroup.Size = New System.Drawing.Size(300, 130)
        Me.FindGroup.TabStop = False
        Me.FindGroup.Text = "Find"
        Me.FindGroup.Visible = False
        '
        'lblFindWhat
        '
        Me.lblFindWhat.AutoSize = True
        Me.lblFindWhat.Location = New System.Drawing.Point(8, 22)
        Me.lblFindWhat.Name = "lblFindWhat"
        Me.lblFindWhat.Text = "Find what"
        '
        'txtFind
        '
        Me.txtFind.Location = New System.Drawing.Point(90, 19)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(200, 20)
        '
        'lblReplaceWhat
        '
        Me.lblReplaceWhat.AutoSize = True
        Me.lblReplaceWhat.Location = New System.Drawing.Point(8, 50)
        Me.lblReplaceWhat.Name = "lblReplaceWhat"
        Me.lblReplaceWhat.Text = "Replace with"
        '
        'txtReplace
        '
        Me.txtReplace.Location = New System.Drawing.Point(90, 47)
        Me.txtReplace.Name = "txtReplace"
        Me.txtReplace.Size = New System.Drawing.Size(200, 20)
        '
        'chkCase
        '
        Me.chkCase.AutoSize = True
        Me.chkCase.Location = New System.Drawing.Point(8, 74)
        Me.chkCase.Name = "chkCase"
        Me.chkCase.Text = "Match case"
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(8, 98)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(90, 24)
        Me.btnFind.Text = "Find"
        '
        'btnReplace
        '
        Me.btnReplace.Location = New System.Drawing.Point(104, 98)
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.Size = New System.Drawing.Size(90, 24)
        Me.btnReplace.Text = "Replace"
        '
        'btnReplaceAll
        '
        Me.btnReplaceAll.Location = New System.Drawing.Point(200, 98)
        Me.btnReplaceAll.Name = "btnReplaceAll"
        Me.btnReplaceAll.Size = New System.Drawing.Size(90, 24)
        Me.btnReplaceAll.Text = "Replace all"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(270, 8)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(24, 20)
        Me.Button16.Text = "X"
        Me.Button16.Visible = False
        '
        'chkUni2
        '
        Me.chkUni2.AutoSize = True
        Me.chkUni2.Location = New System.Drawing.Point(120, 74)
        Me.chkUni2.Name = "chkUni2"
        Me.chkUni2.Text = "Unicode type 2"
        Me.chkUni2.Visible = False
        '
        'OpenType
        '
        Me.OpenType.Controls.Add(Me.Label5)
        Me.OpenType.Controls.Add(Me.TfType0)
        Me.OpenType.Controls.Add(Me.TfTypeAscii)
        Me.OpenType.Controls.Add(Me.TfTypeUnicode)
        Me.OpenType.Controls.Add(Me.TfTypeUTF32)
        Me.OpenType.Controls.Add(Me.TfTypeUTF7)
        Me.OpenType.Controls.Add(Me.TfTypeUTF8)
        Me.OpenType.Controls.Add(Me.Button18)
        Me.OpenType.Controls.Add(Me.Button14)
        Me.OpenType.Controls.Add(Me.Label7)
        Me.OpenType.Location = New System.Drawing.Point(40, 40)
        Me.OpenType.Name = "OpenType"
        Me.OpenType.Size = New System.Drawing.Size(220, 150)
        Me.OpenType.TabStop = False
        Me.OpenType.Text = "Encoding"
        Me.OpenType.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Open and save .txt as"
        '
        'TfType0
        '
        Me.TfType0.AutoSize = True
        Me.TfType0.Location = New System.Drawing.Point(8, 40)
        Me.TfType0.Name = "TfType0"
        Me.TfType0.Text = "Default"
        Me.TfType0.Tag = "Encoding.Default"
        '
        'TfTypeAscii
        '
        Me.TfTypeAscii.AutoSize = True
        Me.TfTypeAscii.Location = New System.Drawing.Point(8, 62)
        Me.TfTypeAscii.Name = "TfTypeAscii"
        Me.TfTypeAscii.Text = "ASCII"
        Me.TfTypeAscii.Tag = "Encoding.ASCII"
        '
        'TfTypeUnicode
        '
        Me.TfTypeUnicode.AutoSize = True
        Me.TfTypeUnicode.Location = New System.Drawing.Point(8, 84)
        Me.TfTypeUnicode.Name = "TfTypeUnicode"
        Me.TfTypeUnicode.Text = "Unicode"
        Me.TfTypeUnicode.Tag = "Encoding.Unicode"
        '
        'TfTypeUTF32
        '
        Me.TfTypeUTF32.AutoSize = True
        Me.TfTypeUTF32.Location = New System.Drawing.Point(110, 40)
        Me.TfTypeUTF32.Name = "TfTypeUTF32"
        Me.TfTypeUTF32.Text = "UTF32"
        Me.TfTypeUTF32.Tag = "Encoding.UTF32"
        '
        'TfTypeUTF7
        '
        Me.TfTypeUTF7.AutoSize = True
        Me.TfTypeUTF7.Location = New System.Drawing.Point(110, 62)
        Me.TfTypeUTF7.Name = "TfTypeUTF7"
        Me.TfTypeUTF7.Text = "UTF7"
        Me.TfTypeUTF7.Tag = "Encoding.UTF7"
        '
        'TfTypeUTF8
        '
        Me.TfTypeUTF8.AutoSize = True
        Me.TfTypeUTF8.Location = New System.Drawing.Point(110, 84)
        Me.TfTypeUTF8.Name = "TfTypeUTF8"
        Me.TfTypeUTF8.Text = "UTF8"
        Me.TfTypeUTF8.Tag = "Encoding.UTF8"
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(8, 112)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(90, 24)
        Me.Button18.Text = "Reopen"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(104, 112)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(90, 24)
        Me.Button14.Text = "Save"
        Me.Button14.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(200, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "X"
        '
        'SettingGroup
        '
        Me.SettingGroup.Controls.Add(Me.Label4)
        Me.SettingGroup.Controls.Add(Me.ALoSaveList)
        Me.SettingGroup.Controls.Add(Me.Button13)
        Me.SettingGroup.Controls.Add(Me.Button15)
        Me.SettingGroup.Controls.Add(Me.FullpathALlist)
        Me.SettingGroup.Controls.Add(Me.AutoSaveCheck)
        Me.SettingGroup.Controls.Add(Me.Label8)
        Me.SettingGroup.Controls.Add(Me.txtSaveEncode)
        Me.SettingGroup.Controls.Add(Me.Button17)
        Me.SettingGroup.Controls.Add(Me.Label6)
        Me.SettingGroup.Location = New System.Drawing.Point(40, 40)
        Me.SettingGroup.Name = "SettingGroup"
        Me.SettingGroup.Size = New System.Drawing.Size(320, 220)
        Me.SettingGroup.TabStop = False
        Me.SettingGroup.Text = "Settings"
        Me.SettingGroup.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Open on startup"
        '
        'ALoSaveList
        '
        Me.ALoSaveList.Location = New System.Drawing.Point(8, 38)
        Me.ALoSaveList.Name = "ALoSaveList"
        Me.ALoSaveList.Size = New System.Drawing.Size(200, 95)
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(214, 38)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(98, 24)
        Me.Button13.Text = "Add"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(214, 66)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(98, 24)
        Me.Button15.Text = "Remove"
        '
        'FullpathALlist
        '
        Me.FullpathALlist.Location = New System.Drawing.Point(8, 138)
        Me.FullpathALlist.Name = "FullpathALlist"
        Me.FullpathALlist.Size = New System.Drawing.Size(304, 16)
        Me.FullpathALlist.Text = ""
        '
        'AutoSaveCheck
        '
        Me.AutoSaveCheck.AutoSize = True
        Me.AutoSaveCheck.Location = New System.Drawing.Point(8, 160)
        Me.AutoSaveCheck.Name = "AutoSaveCheck"
        Me.AutoSaveCheck.Text = "Save on close"
        Me.AutoSaveCheck.Checked = True
        Me.AutoSaveCheck.CheckState = System.Windows.Forms.CheckState.Checked
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 190)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Text encoding"
        '
        'txtSaveEncode
        '
        Me.txtSaveEncode.Location = New System.Drawing.Point(100, 187)
        Me.txtSaveEncode.Name = "txtSaveEncode"
        Me.txtSaveEncode.Size = New System.Drawing.Size(120, 21)
        Me.txtSaveEncode.Items.AddRange(New Object() {"Encoding.Default", "Encoding.ASCII", "Encoding.Unicode", "Encoding.UTF32", "Encoding.UTF7", "Encoding.UTF8"})
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(226, 186)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(86, 24)
        Me.Button17.Text = "Save"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(300, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "X"
        '
        'txtOpen
        '
        Me.txtOpen.Controls.Add(Me.RadioButton1)
        Me.txtOpen.Controls.Add(Me.RadioButton2)
        Me.txtOpen.Controls.Add(Me.Button19)
        Me.txtOpen.Controls.Add(Me.Button20)
        Me.txtOpen.Controls.Add(Me.Button21)
        Me.txtOpen.Controls.Add(Me.Label9)
        Me.txtOpen.Location = New System.Drawing.Point(40, 40)
        Me.txtOpen.Name = "txtOpen"
        Me.txtOpen.Size = New System.Drawing.Size(220, 110)
        Me.txtOpen.TabStop = False
        Me.txtOpen.Text = "Text file encoding"
        Me.txtOpen.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Tag = "Encoding.Unicode"
        Me.RadioButton1.Text = "Unicode"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(110, 20)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Tag = "Encoding.UTF8"
        Me.RadioButton2.Text = "UTF8"
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(8, 48)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(98, 24)
        Me.Button19.Text = "Reopen"
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(112, 48)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(98, 24)
        Me.Button20.Text = "More"
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(8, 78)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(98, 24)
        Me.Button21.Text = "Close"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(200, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "X"
        '
        'ClosePic
        '
        Me.ClosePic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ClosePic.Location = New System.Drawing.Point(482, 4)
        Me.ClosePic.Name = "ClosePic"
        Me.ClosePic.Size = New System.Drawing.Size(16, 16)
        Me.ClosePic.TabStop = False
        '
        'ShrinkPic
        '
        Me.ShrinkPic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ShrinkPic.Location = New System.Drawing.Point(466, 4)
        Me.ShrinkPic.Name = "ShrinkPic"
        Me.ShrinkPic.Size = New System.Drawing.Size(16, 16)
        Me.ShrinkPic.TabStop = False
        '
        'ResizePic
        '
        Me.ResizePic.Cursor = System.Windows.Forms.Cursors.SizeNWSE
        Me.ResizePic.Location = New System.Drawing.Point(480, 331)
        Me.ResizePic.Name = "ResizePic"
        Me.ResizePic.Size = New System.Drawing.Size(16, 16)
        Me.ResizePic.TabStop = False
        '
        'FFlbl
        '
        Me.FFlbl.Location = New System.Drawing.Point(460, 327)
        Me.FFlbl.Name = "FFlbl"
        Me.FFlbl.Size = New System.Drawing.Size(16, 16)
        Me.FFlbl.Text = ""
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.KeyStatus)
        Me.Panel1.Controls.Add(Me.LblDown)
        Me.Panel1.Location = New System.Drawing.Point(3, 331)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(480, 16)
        '
        'KeyStatus
        '
        Me.KeyStatus.AutoSize = True
        Me.KeyStatus.Location = New System.Drawing.Point(2, 1)
        Me.KeyStatus.Name = "KeyStatus"
        Me.KeyStatus.Text = "Tamil typing is : OFF"
        '
        'LblDown
        '
        Me.LblDown.AutoSize = True
        Me.LblDown.Location = New System.Drawing.Point(200, 1)
        Me.LblDown.Name = "LblDown"
        Me.LblDown.Text = ""
        Me.LblDown.Visible = False
        '
        'rtBox1
        '
        Me.rtBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.rtBox1.Location = New System.Drawing.Point(2, 29)
        Me.rtBox1.Name = "rtBox1"
        Me.rtBox1.Size = New System.Drawing.Size(496, 300)
        Me.rtBox1.TabIndex = 0
        Me.rtBox1.Text = ""
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(8, 300)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "Unicode"
        Me.CheckBox1.Visible = False
        '
        'LtType2
        '
        Me.LtType2.AutoSize = True
        Me.LtType2.Location = New System.Drawing.Point(90, 300)
        Me.LtType2.Name = "LtType2"
        Me.LtType2.Text = "Unicode type 2"
        Me.LtType2.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(200, 300)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Text = "LtTm font"
        Me.CheckBox2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(300, 300)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "X"
        Me.Label1.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(320, 296)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 24)
        Me.Button1.Text = "Test"
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(372, 296)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(50, 24)
        Me.Button2.Text = "INI"
        Me.Button2.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 270)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(118, 270)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(228, 270)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(100, 20)
        Me.TextBox3.Visible = False
        '
        'frmNewTamilNote
        '
        Me.ClientSize = New System.Drawing.Size(500, 350)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.FindGroup)
        Me.Controls.Add(Me.OpenType)
        Me.Controls.Add(Me.SettingGroup)
        Me.Controls.Add(Me.txtOpen)
        Me.Controls.Add(Me.ClosePic)
        Me.Controls.Add(Me.ShrinkPic)
        Me.Controls.Add(Me.ResizePic)
        Me.Controls.Add(Me.FFlbl)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.rtBox1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.LtType2)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox3)
        Me.Name = "frmNewTamilNote"
        Me.Text = "NorreNix"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.txtOpen.ResumeLayout(False)
        Me.txtOpen.PerformLayout()
        Me.SettingGroup.ResumeLayout(False)
        Me.SettingGroup.PerformLayout()
        Me.OpenType.ResumeLayout(False)
        Me.OpenType.PerformLayout()
        Me.FindGroup.ResumeLayout(False)
        Me.FindGroup.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub


    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UnicodeTamilOnOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenTxtRtfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewDocumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents rtBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LtType2 As System.Windows.Forms.CheckBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolStripFilename As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LtTmFontOnOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontSelectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FntListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents KeyStatus As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents FntName As System.Windows.Forms.TextBox
    Friend WithEvents FntSize As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FFlbl As System.Windows.Forms.Label
    Friend WithEvents addRunner1 As System.Windows.Forms.Timer
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents ServerCheck As System.Windows.Forms.Timer
    Friend WithEvents NetConnect As System.Windows.Forms.Timer
End Class
