<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomButtonSetting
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.WindowMod = New System.Windows.Forms.RadioButton
        Me.KeySim = New System.Windows.Forms.RadioButton
        Me.RunProg = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.kakunin = New System.Windows.Forms.CheckBox
        Me.WindowModList = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Key3 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Key2 = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Key1 = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Prog = New System.Windows.Forms.TextBox
        Me.OpenFile = New System.Windows.Forms.OpenFileDialog
        Me.Button2 = New System.Windows.Forms.Button
        Me.WorkingFolder = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.RunOption = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(214, 363)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'WindowMod
        '
        Me.WindowMod.AutoSize = True
        Me.WindowMod.Location = New System.Drawing.Point(14, 12)
        Me.WindowMod.Name = "WindowMod"
        Me.WindowMod.Size = New System.Drawing.Size(71, 16)
        Me.WindowMod.TabIndex = 1
        Me.WindowMod.TabStop = True
        Me.WindowMod.Text = "基本動作"
        Me.WindowMod.UseVisualStyleBackColor = True
        '
        'KeySim
        '
        Me.KeySim.AutoSize = True
        Me.KeySim.Location = New System.Drawing.Point(14, 110)
        Me.KeySim.Name = "KeySim"
        Me.KeySim.Size = New System.Drawing.Size(141, 16)
        Me.KeySim.TabIndex = 2
        Me.KeySim.TabStop = True
        Me.KeySim.Text = "キーボードシミュレーション"
        Me.KeySim.UseVisualStyleBackColor = True
        '
        'RunProg
        '
        Me.RunProg.AutoSize = True
        Me.RunProg.Location = New System.Drawing.Point(14, 237)
        Me.RunProg.Name = "RunProg"
        Me.RunProg.Size = New System.Drawing.Size(101, 16)
        Me.RunProg.TabIndex = 3
        Me.RunProg.TabStop = True
        Me.RunProg.Text = "プログラムを実行"
        Me.RunProg.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.kakunin)
        Me.GroupBox1.Controls.Add(Me.WindowModList)
        Me.GroupBox1.Location = New System.Drawing.Point(28, 34)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(332, 65)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'kakunin
        '
        Me.kakunin.AutoSize = True
        Me.kakunin.Location = New System.Drawing.Point(6, 44)
        Me.kakunin.Name = "kakunin"
        Me.kakunin.Size = New System.Drawing.Size(67, 16)
        Me.kakunin.TabIndex = 1
        Me.kakunin.Text = "確認する"
        Me.kakunin.UseVisualStyleBackColor = True
        '
        'WindowModList
        '
        Me.WindowModList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.WindowModList.FormattingEnabled = True
        Me.WindowModList.Items.AddRange(New Object() {"ウィンドウを最小化/復帰", "ウィンドウを重ねて表示", "ウィンドウを上下に並べて表示", "ウィンドウを左右に並べて表示", "コンピュータをシャットダウン", "コンピュータを再起動", "ログオフ"})
        Me.WindowModList.Location = New System.Drawing.Point(7, 18)
        Me.WindowModList.Name = "WindowModList"
        Me.WindowModList.Size = New System.Drawing.Size(316, 20)
        Me.WindowModList.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Key3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Key2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Key1)
        Me.GroupBox2.Location = New System.Drawing.Point(28, 132)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(332, 99)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        '
        'Key3
        '
        Me.Key3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Key3.FormattingEnabled = True
        Me.Key3.Location = New System.Drawing.Point(233, 18)
        Me.Key3.Name = "Key3"
        Me.Key3.Size = New System.Drawing.Size(90, 20)
        Me.Key3.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(216, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "+"
        '
        'Key2
        '
        Me.Key2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Key2.FormattingEnabled = True
        Me.Key2.Location = New System.Drawing.Point(120, 18)
        Me.Key2.Name = "Key2"
        Me.Key2.Size = New System.Drawing.Size(90, 20)
        Me.Key2.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(103, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "+"
        '
        'Key1
        '
        Me.Key1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Key1.FormattingEnabled = True
        Me.Key1.Location = New System.Drawing.Point(7, 18)
        Me.Key1.Name = "Key1"
        Me.Key1.Size = New System.Drawing.Size(90, 20)
        Me.Key1.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.WorkingFolder)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.RunOption)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.Prog)
        Me.GroupBox3.Location = New System.Drawing.Point(28, 259)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(332, 98)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(299, 18)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 19)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Prog
        '
        Me.Prog.Location = New System.Drawing.Point(7, 18)
        Me.Prog.Name = "Prog"
        Me.Prog.Size = New System.Drawing.Size(286, 19)
        Me.Prog.TabIndex = 0
        '
        'OpenFile
        '
        Me.OpenFile.FileName = "OpenFileDialog1"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(299, 69)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 19)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'WorkingFolder
        '
        Me.WorkingFolder.Location = New System.Drawing.Point(91, 69)
        Me.WorkingFolder.Name = "WorkingFolder"
        Me.WorkingFolder.Size = New System.Drawing.Size(202, 19)
        Me.WorkingFolder.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 12)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "作業フォルダ:"
        '
        'RunOption
        '
        Me.RunOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RunOption.FormattingEnabled = True
        Me.RunOption.Items.AddRange(New Object() {"通常実行", "最大化して実行", "最小化して実行", "非表示で実行"})
        Me.RunOption.Location = New System.Drawing.Point(91, 43)
        Me.RunOption.Name = "RunOption"
        Me.RunOption.Size = New System.Drawing.Size(232, 20)
        Me.RunOption.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "起動オプション:"
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.Description = "作業フォルダを選択してください。"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(7, 65)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(91, 24)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "[コピー]"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(104, 65)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(91, 24)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "[切り取り]"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(201, 65)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(91, 24)
        Me.Button5.TabIndex = 7
        Me.Button5.Text = "[貼り付け]"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "プリセット:"
        '
        'CustomButtonSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(372, 402)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.RunProg)
        Me.Controls.Add(Me.KeySim)
        Me.Controls.Add(Me.WindowMod)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomButtonSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "動作設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents WindowMod As System.Windows.Forms.RadioButton
    Friend WithEvents KeySim As System.Windows.Forms.RadioButton
    Friend WithEvents RunProg As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents WindowModList As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Key1 As System.Windows.Forms.ComboBox
    Friend WithEvents Key3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Key2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Prog As System.Windows.Forms.TextBox
    Friend WithEvents OpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents kakunin As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents WorkingFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RunOption As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button

End Class
