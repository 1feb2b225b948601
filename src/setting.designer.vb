<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class setting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(setting))
        Me.OpenFile = New System.Windows.Forms.OpenFileDialog
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Button30 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.DownLeftprog = New System.Windows.Forms.TextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Button28 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.DownRightprog = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Button27 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.UpLeftprog = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button29 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.UpRightprog = New System.Windows.Forms.TextBox
        Me.DownLeftSet = New System.Windows.Forms.ComboBox
        Me.downright = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.downleft = New System.Windows.Forms.CheckBox
        Me.DownRightSet = New System.Windows.Forms.ComboBox
        Me.upright = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.upleft = New System.Windows.Forms.CheckBox
        Me.UpLeftSet = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.UpRightSet = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.SyncBoth = New System.Windows.Forms.CheckBox
        Me.exception = New System.Windows.Forms.CheckBox
        Me.xsize = New System.Windows.Forms.NumericUpDown
        Me.DelayTime = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ysize = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Button26 = New System.Windows.Forms.Button
        Me.Button24 = New System.Windows.Forms.Button
        Me.Button25 = New System.Windows.Forms.Button
        Me.ProfileList = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Margin = New System.Windows.Forms.ComboBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.reverse = New System.Windows.Forms.CheckBox
        Me.EnableException = New System.Windows.Forms.CheckBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.DeviceList = New System.Windows.Forms.ComboBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Mode = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button21 = New System.Windows.Forms.Button
        Me.Dousa = New System.Windows.Forms.Label
        Me.Button20 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.CusBt = New System.Windows.Forms.Label
        Me.CusBtList = New System.Windows.Forms.ComboBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button22 = New System.Windows.Forms.Button
        Me.Wheel = New System.Windows.Forms.Label
        Me.Button16 = New System.Windows.Forms.Button
        Me.Center = New System.Windows.Forms.Label
        Me.Button15 = New System.Windows.Forms.Button
        Me.Slow = New System.Windows.Forms.Label
        Me.Button14 = New System.Windows.Forms.Button
        Me.Turbo = New System.Windows.Forms.Label
        Me.Button13 = New System.Windows.Forms.Button
        Me.CenterClick = New System.Windows.Forms.Label
        Me.RightClick = New System.Windows.Forms.Label
        Me.LeftClick = New System.Windows.Forms.Label
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.EnabledJoy = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.CheckNew = New System.Windows.Forms.CheckBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.professionalSetting = New System.Windows.Forms.Panel
        Me.CoreList = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.ForceSingleCore = New System.Windows.Forms.CheckBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.AppPriority = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.JoyStickPriority = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.MousePriority = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.jogai = New System.Windows.Forms.ListBox
        Me.Button23 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.EnableSE = New System.Windows.Forms.CheckBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.SEPath = New System.Windows.Forms.TextBox
        Me.Button31 = New System.Windows.Forms.Button
        Me.SE = New System.Windows.Forms.Panel
        Me.Button32 = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.xsize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DelayTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ysize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.professionalSetting.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.SE.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFile
        '
        Me.OpenFile.FileName = "OpenFileDialog1"
        '
        'Button6
        '
        Me.Button6.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button6.Location = New System.Drawing.Point(528, 352)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(88, 26)
        Me.Button6.TabIndex = 12
        Me.Button6.Text = "キャンセル"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(434, 352)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 26)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(622, 352)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(88, 26)
        Me.Button9.TabIndex = 13
        Me.Button9.Text = "ヘルプ"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(698, 334)
        Me.TabControl1.TabIndex = 14
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(690, 309)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "マウスアクション"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Panel4)
        Me.GroupBox3.Controls.Add(Me.Panel3)
        Me.GroupBox3.Controls.Add(Me.Panel2)
        Me.GroupBox3.Controls.Add(Me.Panel1)
        Me.GroupBox3.Controls.Add(Me.DownLeftSet)
        Me.GroupBox3.Controls.Add(Me.downright)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.downleft)
        Me.GroupBox3.Controls.Add(Me.DownRightSet)
        Me.GroupBox3.Controls.Add(Me.upright)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.upleft)
        Me.GroupBox3.Controls.Add(Me.UpLeftSet)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.UpRightSet)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(183, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(501, 297)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "動作設定"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Button30)
        Me.Panel4.Controls.Add(Me.Button5)
        Me.Panel4.Controls.Add(Me.DownLeftprog)
        Me.Panel4.Enabled = False
        Me.Panel4.Location = New System.Drawing.Point(6, 256)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(242, 34)
        Me.Panel4.TabIndex = 37
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(195, 3)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(42, 22)
        Me.Button30.TabIndex = 33
        Me.Button30.Text = "設定"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(168, 3)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(21, 22)
        Me.Button5.TabIndex = 15
        Me.Button5.Text = "..."
        Me.Button5.UseVisualStyleBackColor = True
        '
        'DownLeftprog
        '
        Me.DownLeftprog.AllowDrop = True
        Me.DownLeftprog.Enabled = False
        Me.DownLeftprog.Location = New System.Drawing.Point(2, 6)
        Me.DownLeftprog.Name = "DownLeftprog"
        Me.DownLeftprog.Size = New System.Drawing.Size(160, 19)
        Me.DownLeftprog.TabIndex = 14
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Button28)
        Me.Panel3.Controls.Add(Me.Button4)
        Me.Panel3.Controls.Add(Me.DownRightprog)
        Me.Panel3.Enabled = False
        Me.Panel3.Location = New System.Drawing.Point(254, 259)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(243, 27)
        Me.Panel3.TabIndex = 36
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(195, 2)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(42, 22)
        Me.Button28.TabIndex = 32
        Me.Button28.Text = "設定"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(168, 2)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(21, 22)
        Me.Button4.TabIndex = 11
        Me.Button4.Text = "..."
        Me.Button4.UseVisualStyleBackColor = True
        '
        'DownRightprog
        '
        Me.DownRightprog.AllowDrop = True
        Me.DownRightprog.Enabled = False
        Me.DownRightprog.Location = New System.Drawing.Point(2, 5)
        Me.DownRightprog.Name = "DownRightprog"
        Me.DownRightprog.Size = New System.Drawing.Size(160, 19)
        Me.DownRightprog.TabIndex = 10
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Button27)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.UpLeftprog)
        Me.Panel2.Enabled = False
        Me.Panel2.Location = New System.Drawing.Point(6, 183)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(244, 28)
        Me.Panel2.TabIndex = 35
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(195, 3)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(42, 22)
        Me.Button27.TabIndex = 31
        Me.Button27.Text = "設定"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(168, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(21, 22)
        Me.Button3.TabIndex = 7
        Me.Button3.Text = "..."
        Me.Button3.UseVisualStyleBackColor = True
        '
        'UpLeftprog
        '
        Me.UpLeftprog.AllowDrop = True
        Me.UpLeftprog.Enabled = False
        Me.UpLeftprog.Location = New System.Drawing.Point(2, 6)
        Me.UpLeftprog.Name = "UpLeftprog"
        Me.UpLeftprog.Size = New System.Drawing.Size(160, 19)
        Me.UpLeftprog.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button29)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.UpRightprog)
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(253, 185)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(246, 26)
        Me.Panel1.TabIndex = 34
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(196, 1)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(42, 22)
        Me.Button29.TabIndex = 30
        Me.Button29.Text = "設定"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(169, 1)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(21, 22)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'UpRightprog
        '
        Me.UpRightprog.AllowDrop = True
        Me.UpRightprog.Enabled = False
        Me.UpRightprog.Location = New System.Drawing.Point(3, 4)
        Me.UpRightprog.Name = "UpRightprog"
        Me.UpRightprog.Size = New System.Drawing.Size(160, 19)
        Me.UpRightprog.TabIndex = 2
        '
        'DownLeftSet
        '
        Me.DownLeftSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DownLeftSet.FormattingEnabled = True
        Me.DownLeftSet.Items.AddRange(New Object() {"ウィンドウを最小化/復帰", "ウィンドウを重ねて表示", "ウィンドウを上下に並べて表示", "ウィンドウを左右に並べて表示", "シャットダウン画面を表示", "プログラムを起動"})
        Me.DownLeftSet.Location = New System.Drawing.Point(8, 234)
        Me.DownLeftSet.Name = "DownLeftSet"
        Me.DownLeftSet.Size = New System.Drawing.Size(235, 20)
        Me.DownLeftSet.TabIndex = 13
        '
        'downright
        '
        Me.downright.AutoSize = True
        Me.downright.Location = New System.Drawing.Point(300, 104)
        Me.downright.Name = "downright"
        Me.downright.Size = New System.Drawing.Size(15, 14)
        Me.downright.TabIndex = 18
        Me.downright.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 219)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 12)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "左下:"
        '
        'downleft
        '
        Me.downleft.AutoSize = True
        Me.downleft.Location = New System.Drawing.Point(177, 104)
        Me.downleft.Name = "downleft"
        Me.downleft.Size = New System.Drawing.Size(15, 14)
        Me.downleft.TabIndex = 17
        Me.downleft.UseVisualStyleBackColor = True
        '
        'DownRightSet
        '
        Me.DownRightSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DownRightSet.FormattingEnabled = True
        Me.DownRightSet.Items.AddRange(New Object() {"ウィンドウを最小化/復帰", "ウィンドウを重ねて表示", "ウィンドウを上下に並べて表示", "ウィンドウを左右に並べて表示", "シャットダウン画面を表示", "プログラムを起動"})
        Me.DownRightSet.Location = New System.Drawing.Point(256, 235)
        Me.DownRightSet.Name = "DownRightSet"
        Me.DownRightSet.Size = New System.Drawing.Size(235, 20)
        Me.DownRightSet.TabIndex = 9
        '
        'upright
        '
        Me.upright.AutoSize = True
        Me.upright.Checked = True
        Me.upright.CheckState = System.Windows.Forms.CheckState.Checked
        Me.upright.Location = New System.Drawing.Point(300, 40)
        Me.upright.Name = "upright"
        Me.upright.Size = New System.Drawing.Size(15, 14)
        Me.upright.TabIndex = 15
        Me.upright.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(254, 219)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 12)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "右下:"
        '
        'upleft
        '
        Me.upleft.AutoSize = True
        Me.upleft.Checked = True
        Me.upleft.CheckState = System.Windows.Forms.CheckState.Checked
        Me.upleft.Location = New System.Drawing.Point(177, 40)
        Me.upleft.Name = "upleft"
        Me.upleft.Size = New System.Drawing.Size(15, 14)
        Me.upleft.TabIndex = 14
        Me.upleft.UseVisualStyleBackColor = True
        '
        'UpLeftSet
        '
        Me.UpLeftSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UpLeftSet.FormattingEnabled = True
        Me.UpLeftSet.Items.AddRange(New Object() {"ウィンドウを最小化/復帰", "ウィンドウを重ねて表示", "ウィンドウを上下に並べて表示", "ウィンドウを左右に並べて表示", "シャットダウン画面を表示", "プログラムを起動"})
        Me.UpLeftSet.Location = New System.Drawing.Point(8, 160)
        Me.UpLeftSet.Name = "UpLeftSet"
        Me.UpLeftSet.Size = New System.Drawing.Size(235, 20)
        Me.UpLeftSet.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 145)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 12)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "左上:"
        '
        'UpRightSet
        '
        Me.UpRightSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UpRightSet.FormattingEnabled = True
        Me.UpRightSet.Items.AddRange(New Object() {"ウィンドウを最小化/復帰", "ウィンドウを重ねて表示", "ウィンドウを上下に並べて表示", "ウィンドウを左右に並べて表示", "シャットダウン画面を表示", "プログラムを起動"})
        Me.UpRightSet.Location = New System.Drawing.Point(256, 160)
        Me.UpRightSet.Name = "UpRightSet"
        Me.UpRightSet.Size = New System.Drawing.Size(235, 20)
        Me.UpRightSet.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(254, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "右上:"
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(177, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 77)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Display"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.SE)
        Me.GroupBox2.Controls.Add(Me.EnableSE)
        Me.GroupBox2.Controls.Add(Me.SyncBoth)
        Me.GroupBox2.Controls.Add(Me.xsize)
        Me.GroupBox2.Controls.Add(Me.DelayTime)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.ysize)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(171, 297)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "オプション"
        '
        'SyncBoth
        '
        Me.SyncBoth.AutoSize = True
        Me.SyncBoth.Location = New System.Drawing.Point(75, 80)
        Me.SyncBoth.Name = "SyncBoth"
        Me.SyncBoth.Size = New System.Drawing.Size(81, 16)
        Me.SyncBoth.TabIndex = 23
        Me.SyncBoth.Text = "左右を同期" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.SyncBoth.UseVisualStyleBackColor = True
        '
        'exception
        '
        Me.exception.AutoSize = True
        Me.exception.Location = New System.Drawing.Point(15, 17)
        Me.exception.Name = "exception"
        Me.exception.Size = New System.Drawing.Size(93, 16)
        Me.exception.TabIndex = 22
        Me.exception.Text = "マウスアクション"
        Me.exception.UseVisualStyleBackColor = True
        '
        'xsize
        '
        Me.xsize.Location = New System.Drawing.Point(32, 55)
        Me.xsize.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.xsize.Name = "xsize"
        Me.xsize.Size = New System.Drawing.Size(50, 19)
        Me.xsize.TabIndex = 11
        Me.xsize.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'DelayTime
        '
        Me.DelayTime.DecimalPlaces = 1
        Me.DelayTime.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.DelayTime.Location = New System.Drawing.Point(98, 126)
        Me.DelayTime.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.DelayTime.Name = "DelayTime"
        Me.DelayTime.Size = New System.Drawing.Size(58, 19)
        Me.DelayTime.TabIndex = 21
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 128)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 12)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "遅延時間(sec):"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 12)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "範囲(Pixels):"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(12, 12)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "X"
        '
        'ysize
        '
        Me.ysize.Location = New System.Drawing.Point(106, 55)
        Me.ysize.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.ysize.Name = "ysize"
        Me.ysize.Size = New System.Drawing.Size(50, 19)
        Me.ysize.TabIndex = 13
        Me.ysize.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(88, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(12, 12)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Y"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Button26)
        Me.TabPage2.Controls.Add(Me.Button24)
        Me.TabPage2.Controls.Add(Me.Button25)
        Me.TabPage2.Controls.Add(Me.ProfileList)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.EnabledJoy)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(690, 309)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "JoyStick As Mouse"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(570, 12)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(54, 20)
        Me.Button26.TabIndex = 7
        Me.Button26.Text = "読込"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(510, 12)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(54, 20)
        Me.Button24.TabIndex = 6
        Me.Button24.Text = "追加"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(630, 12)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(54, 20)
        Me.Button25.TabIndex = 5
        Me.Button25.Text = "削除"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'ProfileList
        '
        Me.ProfileList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProfileList.FormattingEnabled = True
        Me.ProfileList.Location = New System.Drawing.Point(363, 12)
        Me.ProfileList.Name = "ProfileList"
        Me.ProfileList.Size = New System.Drawing.Size(141, 20)
        Me.ProfileList.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(298, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 12)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "プロファイル:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox9)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 37)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(681, 266)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "動作設定"
        '
        'Margin
        '
        Me.Margin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Margin.FormattingEnabled = True
        Me.Margin.Items.AddRange(New Object() {"なし", "非常に小さい", "小さい", "標準", "大きい", "非常に大きい"})
        Me.Margin.Location = New System.Drawing.Point(104, 50)
        Me.Margin.Name = "Margin"
        Me.Margin.Size = New System.Drawing.Size(86, 20)
        Me.Margin.TabIndex = 0
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Margin)
        Me.GroupBox9.Controls.Add(Me.Label19)
        Me.GroupBox9.Controls.Add(Me.reverse)
        Me.GroupBox9.Location = New System.Drawing.Point(472, 18)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(203, 88)
        Me.GroupBox9.TabIndex = 29
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "オプション"
        '
        'reverse
        '
        Me.reverse.AutoSize = True
        Me.reverse.Location = New System.Drawing.Point(17, 22)
        Me.reverse.Name = "reverse"
        Me.reverse.Size = New System.Drawing.Size(119, 16)
        Me.reverse.TabIndex = 21
        Me.reverse.Text = "カーソル移動を反転"
        Me.reverse.UseVisualStyleBackColor = True
        '
        'EnableException
        '
        Me.EnableException.AutoSize = True
        Me.EnableException.Location = New System.Drawing.Point(152, 17)
        Me.EnableException.Name = "EnableException"
        Me.EnableException.Size = New System.Drawing.Size(124, 16)
        Me.EnableException.TabIndex = 20
        Me.EnableException.Text = "JoyStick As Mouse"
        Me.EnableException.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label20)
        Me.GroupBox8.Controls.Add(Me.Label15)
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Controls.Add(Me.TrackBar1)
        Me.GroupBox8.Location = New System.Drawing.Point(253, 18)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(213, 88)
        Me.GroupBox8.TabIndex = 28
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "カーソル移動速度"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(59, 64)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 12)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "標準"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(128, 64)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 12)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "高速"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 64)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 12)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "低速"
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.Location = New System.Drawing.Point(8, 22)
        Me.TrackBar1.Maximum = 500
        Me.TrackBar1.Minimum = 1
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(199, 39)
        Me.TrackBar1.TabIndex = 10
        Me.TrackBar1.TickFrequency = 50
        Me.TrackBar1.Value = 150
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button18)
        Me.GroupBox7.Controls.Add(Me.Button17)
        Me.GroupBox7.Controls.Add(Me.DeviceList)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 18)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(241, 88)
        Me.GroupBox7.TabIndex = 27
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "デバイス"
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(179, 45)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(56, 20)
        Me.Button18.TabIndex = 24
        Me.Button18.Text = "更新"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(73, 45)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(100, 20)
        Me.Button17.TabIndex = 23
        Me.Button17.Text = "ゲームコントローラ"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'DeviceList
        '
        Me.DeviceList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DeviceList.FormattingEnabled = True
        Me.DeviceList.Location = New System.Drawing.Point(6, 22)
        Me.DeviceList.Name = "DeviceList"
        Me.DeviceList.Size = New System.Drawing.Size(229, 20)
        Me.DeviceList.TabIndex = 8
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Mode)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.Button21)
        Me.GroupBox6.Controls.Add(Me.Dousa)
        Me.GroupBox6.Controls.Add(Me.Button20)
        Me.GroupBox6.Controls.Add(Me.Button19)
        Me.GroupBox6.Controls.Add(Me.CusBt)
        Me.GroupBox6.Controls.Add(Me.CusBtList)
        Me.GroupBox6.Location = New System.Drawing.Point(395, 109)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(280, 151)
        Me.GroupBox6.TabIndex = 26
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "カスタムボタン設定"
        '
        'Mode
        '
        Me.Mode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Mode.FormattingEnabled = True
        Me.Mode.Items.AddRange(New Object() {"通常", "維持", "連打"})
        Me.Mode.Location = New System.Drawing.Point(94, 118)
        Me.Mode.Name = "Mode"
        Me.Mode.Size = New System.Drawing.Size(169, 20)
        Me.Mode.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 121)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "動作モード:"
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(210, 24)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(53, 20)
        Me.Button21.TabIndex = 5
        Me.Button21.Text = "クリア"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Dousa
        '
        Me.Dousa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Dousa.Location = New System.Drawing.Point(94, 88)
        Me.Dousa.Name = "Dousa"
        Me.Dousa.Size = New System.Drawing.Size(169, 23)
        Me.Dousa.TabIndex = 4
        Me.Dousa.Text = "Label17"
        Me.Dousa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(16, 88)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(72, 23)
        Me.Button20.TabIndex = 3
        Me.Button20.Text = "動作設定"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(16, 56)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(72, 23)
        Me.Button19.TabIndex = 2
        Me.Button19.Text = "ボタン設定"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'CusBt
        '
        Me.CusBt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CusBt.Location = New System.Drawing.Point(94, 56)
        Me.CusBt.Name = "CusBt"
        Me.CusBt.Size = New System.Drawing.Size(169, 23)
        Me.CusBt.TabIndex = 1
        Me.CusBt.Text = "Label16"
        Me.CusBt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CusBtList
        '
        Me.CusBtList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CusBtList.FormattingEnabled = True
        Me.CusBtList.Location = New System.Drawing.Point(16, 24)
        Me.CusBtList.Name = "CusBtList"
        Me.CusBtList.Size = New System.Drawing.Size(188, 20)
        Me.CusBtList.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button22)
        Me.GroupBox5.Controls.Add(Me.Wheel)
        Me.GroupBox5.Controls.Add(Me.Button16)
        Me.GroupBox5.Controls.Add(Me.Center)
        Me.GroupBox5.Controls.Add(Me.Button15)
        Me.GroupBox5.Controls.Add(Me.Slow)
        Me.GroupBox5.Controls.Add(Me.Button14)
        Me.GroupBox5.Controls.Add(Me.Turbo)
        Me.GroupBox5.Controls.Add(Me.Button13)
        Me.GroupBox5.Controls.Add(Me.CenterClick)
        Me.GroupBox5.Controls.Add(Me.RightClick)
        Me.GroupBox5.Controls.Add(Me.LeftClick)
        Me.GroupBox5.Controls.Add(Me.Button12)
        Me.GroupBox5.Controls.Add(Me.Button11)
        Me.GroupBox5.Controls.Add(Me.Button10)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 109)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(383, 151)
        Me.GroupBox5.TabIndex = 25
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "ボタン設定"
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(291, 118)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(64, 23)
        Me.Button22.TabIndex = 23
        Me.Button22.Text = "クリア"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Wheel
        '
        Me.Wheel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Wheel.Location = New System.Drawing.Point(89, 117)
        Me.Wheel.Name = "Wheel"
        Me.Wheel.Size = New System.Drawing.Size(90, 23)
        Me.Wheel.TabIndex = 22
        Me.Wheel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(17, 117)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(66, 23)
        Me.Button16.TabIndex = 21
        Me.Button16.Text = "ホイール"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Center
        '
        Me.Center.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Center.Location = New System.Drawing.Point(267, 86)
        Me.Center.Name = "Center"
        Me.Center.Size = New System.Drawing.Size(90, 23)
        Me.Center.TabIndex = 19
        Me.Center.Text = "Label13"
        Me.Center.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(195, 85)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(66, 23)
        Me.Button15.TabIndex = 18
        Me.Button15.Text = "センター"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Slow
        '
        Me.Slow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Slow.Location = New System.Drawing.Point(267, 54)
        Me.Slow.Name = "Slow"
        Me.Slow.Size = New System.Drawing.Size(90, 23)
        Me.Slow.TabIndex = 17
        Me.Slow.Text = "Label13"
        Me.Slow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(195, 54)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(66, 23)
        Me.Button14.TabIndex = 16
        Me.Button14.Text = "スロー"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Turbo
        '
        Me.Turbo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Turbo.Location = New System.Drawing.Point(267, 22)
        Me.Turbo.Name = "Turbo"
        Me.Turbo.Size = New System.Drawing.Size(90, 23)
        Me.Turbo.TabIndex = 15
        Me.Turbo.Text = "Label13"
        Me.Turbo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(195, 22)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(66, 23)
        Me.Button13.TabIndex = 14
        Me.Button13.Text = "ターボ"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'CenterClick
        '
        Me.CenterClick.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CenterClick.Location = New System.Drawing.Point(89, 86)
        Me.CenterClick.Name = "CenterClick"
        Me.CenterClick.Size = New System.Drawing.Size(90, 23)
        Me.CenterClick.TabIndex = 5
        Me.CenterClick.Text = "Label13"
        Me.CenterClick.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RightClick
        '
        Me.RightClick.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RightClick.Location = New System.Drawing.Point(89, 54)
        Me.RightClick.Name = "RightClick"
        Me.RightClick.Size = New System.Drawing.Size(90, 23)
        Me.RightClick.TabIndex = 4
        Me.RightClick.Text = "Label12"
        Me.RightClick.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LeftClick
        '
        Me.LeftClick.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LeftClick.Location = New System.Drawing.Point(89, 22)
        Me.LeftClick.Name = "LeftClick"
        Me.LeftClick.Size = New System.Drawing.Size(90, 23)
        Me.LeftClick.TabIndex = 3
        Me.LeftClick.Text = "Label1"
        Me.LeftClick.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(17, 86)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(66, 23)
        Me.Button12.TabIndex = 2
        Me.Button12.Text = "中央ボタン"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(17, 54)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(66, 23)
        Me.Button11.TabIndex = 1
        Me.Button11.Text = "右クリック"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(17, 22)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(66, 23)
        Me.Button10.TabIndex = 0
        Me.Button10.Text = "左クリック"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'EnabledJoy
        '
        Me.EnabledJoy.AutoSize = True
        Me.EnabledJoy.Location = New System.Drawing.Point(6, 15)
        Me.EnabledJoy.Name = "EnabledJoy"
        Me.EnabledJoy.Size = New System.Drawing.Size(213, 16)
        Me.EnabledJoy.TabIndex = 0
        Me.EnabledJoy.Text = "JoyStick As Mouse 機能を有効にする"
        Me.EnabledJoy.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox13)
        Me.TabPage3.Controls.Add(Me.GroupBox12)
        Me.TabPage3.Controls.Add(Me.GroupBox11)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(690, 309)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "共通設定"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.CheckNew)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 206)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(367, 97)
        Me.GroupBox13.TabIndex = 23
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "その他の設定"
        '
        'CheckNew
        '
        Me.CheckNew.AutoSize = True
        Me.CheckNew.Location = New System.Drawing.Point(64, 29)
        Me.CheckNew.Name = "CheckNew"
        Me.CheckNew.Size = New System.Drawing.Size(178, 16)
        Me.CheckNew.TabIndex = 15
        Me.CheckNew.Text = "起動時に最新バージョンをチェック"
        Me.CheckNew.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.professionalSetting)
        Me.GroupBox12.Controls.Add(Me.ForceSingleCore)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 115)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(367, 85)
        Me.GroupBox12.TabIndex = 22
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "高度な設定"
        '
        'professionalSetting
        '
        Me.professionalSetting.Controls.Add(Me.CoreList)
        Me.professionalSetting.Controls.Add(Me.Label17)
        Me.professionalSetting.Location = New System.Drawing.Point(57, 41)
        Me.professionalSetting.Name = "professionalSetting"
        Me.professionalSetting.Size = New System.Drawing.Size(234, 38)
        Me.professionalSetting.TabIndex = 3
        '
        'CoreList
        '
        Me.CoreList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CoreList.FormattingEnabled = True
        Me.CoreList.Location = New System.Drawing.Point(118, 6)
        Me.CoreList.Name = "CoreList"
        Me.CoreList.Size = New System.Drawing.Size(98, 20)
        Me.CoreList.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(5, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(97, 12)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "割り当てるCPUコア:"
        '
        'ForceSingleCore
        '
        Me.ForceSingleCore.AutoSize = True
        Me.ForceSingleCore.Location = New System.Drawing.Point(64, 22)
        Me.ForceSingleCore.Name = "ForceSingleCore"
        Me.ForceSingleCore.Size = New System.Drawing.Size(107, 16)
        Me.ForceSingleCore.TabIndex = 0
        Me.ForceSingleCore.Text = "シングルコアモード"
        Me.ForceSingleCore.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.AppPriority)
        Me.GroupBox11.Controls.Add(Me.Label18)
        Me.GroupBox11.Controls.Add(Me.JoyStickPriority)
        Me.GroupBox11.Controls.Add(Me.Label16)
        Me.GroupBox11.Controls.Add(Me.MousePriority)
        Me.GroupBox11.Controls.Add(Me.Label12)
        Me.GroupBox11.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(367, 103)
        Me.GroupBox11.TabIndex = 21
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "優先度"
        '
        'AppPriority
        '
        Me.AppPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AppPriority.FormattingEnabled = True
        Me.AppPriority.Items.AddRange(New Object() {"最低", "低い", "通常", "やや高い", "高い", "リアルタイム"})
        Me.AppPriority.Location = New System.Drawing.Point(175, 19)
        Me.AppPriority.Name = "AppPriority"
        Me.AppPriority.Size = New System.Drawing.Size(98, 20)
        Me.AppPriority.TabIndex = 25
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(62, 22)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(100, 12)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "アプリケーション全体:"
        '
        'JoyStickPriority
        '
        Me.JoyStickPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JoyStickPriority.FormattingEnabled = True
        Me.JoyStickPriority.Items.AddRange(New Object() {"最低", "低い", "通常", "やや高い", "高い"})
        Me.JoyStickPriority.Location = New System.Drawing.Point(175, 71)
        Me.JoyStickPriority.Name = "JoyStickPriority"
        Me.JoyStickPriority.Size = New System.Drawing.Size(98, 20)
        Me.JoyStickPriority.TabIndex = 23
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(62, 74)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(107, 12)
        Me.Label16.TabIndex = 22
        Me.Label16.Text = "JoyStick As Mouse:"
        '
        'MousePriority
        '
        Me.MousePriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MousePriority.FormattingEnabled = True
        Me.MousePriority.Items.AddRange(New Object() {"最低", "低い", "通常", "やや高い", "高い"})
        Me.MousePriority.Location = New System.Drawing.Point(175, 45)
        Me.MousePriority.Name = "MousePriority"
        Me.MousePriority.Size = New System.Drawing.Size(98, 20)
        Me.MousePriority.TabIndex = 21
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(62, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 12)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "マウスアクション:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox14)
        Me.GroupBox4.Controls.Add(Me.jogai)
        Me.GroupBox4.Controls.Add(Me.Button23)
        Me.GroupBox4.Controls.Add(Me.Button7)
        Me.GroupBox4.Controls.Add(Me.Button8)
        Me.GroupBox4.Location = New System.Drawing.Point(379, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(305, 297)
        Me.GroupBox4.TabIndex = 19
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "除外プログラム"
        '
        'jogai
        '
        Me.jogai.AllowDrop = True
        Me.jogai.FormattingEnabled = True
        Me.jogai.HorizontalScrollbar = True
        Me.jogai.ItemHeight = 12
        Me.jogai.Location = New System.Drawing.Point(6, 18)
        Me.jogai.Name = "jogai"
        Me.jogai.Size = New System.Drawing.Size(293, 196)
        Me.jogai.TabIndex = 5
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(6, 220)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(121, 23)
        Me.Button23.TabIndex = 8
        Me.Button23.Text = "プロセス一覧から選択"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(175, 220)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(58, 23)
        Me.Button7.TabIndex = 6
        Me.Button7.Text = "追加"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(241, 220)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(58, 23)
        Me.Button8.TabIndex = 7
        Me.Button8.Text = "削除"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.ImageList1.Images.SetKeyName(0, "upleft.png")
        Me.ImageList1.Images.SetKeyName(1, "upright.png")
        Me.ImageList1.Images.SetKeyName(2, "downleft.png")
        Me.ImageList1.Images.SetKeyName(3, "downright.png")
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.EnableException)
        Me.GroupBox14.Controls.Add(Me.exception)
        Me.GroupBox14.Location = New System.Drawing.Point(7, 249)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(292, 39)
        Me.GroupBox14.TabIndex = 9
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "除外プログラムを有効にする機能"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(15, 53)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(83, 12)
        Me.Label19.TabIndex = 15
        Me.Label19.Text = "スティックマージン"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(178, 64)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 12)
        Me.Label20.TabIndex = 14
        Me.Label20.Text = "最速"
        '
        'EnableSE
        '
        Me.EnableSE.AutoSize = True
        Me.EnableSE.Location = New System.Drawing.Point(14, 164)
        Me.EnableSE.Name = "EnableSE"
        Me.EnableSE.Size = New System.Drawing.Size(112, 16)
        Me.EnableSE.TabIndex = 24
        Me.EnableSE.Text = "効果音を再生する"
        Me.EnableSE.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(4, 7)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(43, 12)
        Me.Label21.TabIndex = 25
        Me.Label21.Text = "効果音:"
        '
        'SEPath
        '
        Me.SEPath.Location = New System.Drawing.Point(6, 22)
        Me.SEPath.Name = "SEPath"
        Me.SEPath.Size = New System.Drawing.Size(142, 19)
        Me.SEPath.TabIndex = 26
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(124, 47)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(24, 22)
        Me.Button31.TabIndex = 27
        Me.Button31.Text = "..."
        Me.Button31.UseVisualStyleBackColor = True
        '
        'SE
        '
        Me.SE.Controls.Add(Me.Button32)
        Me.SE.Controls.Add(Me.Button31)
        Me.SE.Controls.Add(Me.SEPath)
        Me.SE.Controls.Add(Me.Label21)
        Me.SE.Location = New System.Drawing.Point(8, 186)
        Me.SE.Name = "SE"
        Me.SE.Size = New System.Drawing.Size(162, 83)
        Me.SE.TabIndex = 28
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(67, 47)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(51, 22)
        Me.Button32.TabIndex = 29
        Me.Button32.Text = "テスト"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'setting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(721, 388)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "setting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "設定"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.xsize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DelayTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ysize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.professionalSetting.ResumeLayout(False)
        Me.professionalSetting.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.SE.ResumeLayout(False)
        Me.SE.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents DownLeftprog As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents DownRightprog As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents UpLeftprog As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents UpRightprog As System.Windows.Forms.TextBox
    Friend WithEvents DownLeftSet As System.Windows.Forms.ComboBox
    Friend WithEvents downright As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents downleft As System.Windows.Forms.CheckBox
    Friend WithEvents DownRightSet As System.Windows.Forms.ComboBox
    Friend WithEvents upright As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents upleft As System.Windows.Forms.CheckBox
    Friend WithEvents UpLeftSet As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents UpRightSet As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents exception As System.Windows.Forms.CheckBox
    Friend WithEvents DelayTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents ProfileList As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents reverse As System.Windows.Forms.CheckBox
    Friend WithEvents EnableException As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents DeviceList As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Mode As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Dousa As System.Windows.Forms.Label
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents CusBt As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
