<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.探触子ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.K81ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.K83ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.K85ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.F100ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.M1PTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.C3PZTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PVCDNVacToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.媒質ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.水50ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.パイレックスガラスToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.空気ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.コンクリートToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.軟質ゴムToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.探触子ToolStripMenuItem, Me.媒質ToolStripMenuItem, Me.ヘルプToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1000, 24)
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem7})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Text = "ファイル"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Text = "受信波形保存"
        '
        '探触子ToolStripMenuItem
        '
        Me.探触子ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.K81ToolStripMenuItem, Me.K83ToolStripMenuItem, Me.K85ToolStripMenuItem, Me.F100ToolStripMenuItem, Me.M1PTToolStripMenuItem, Me.C3PZTToolStripMenuItem, Me.LTToolStripMenuItem, Me.PVCDNVacToolStripMenuItem})
        Me.探触子ToolStripMenuItem.Name = "探触子ToolStripMenuItem"
        Me.探触子ToolStripMenuItem.Text = "探触子"
        '
        'K81ToolStripMenuItem
        '
        Me.K81ToolStripMenuItem.Name = "K81ToolStripMenuItem"
        Me.K81ToolStripMenuItem.Text = "K81"
        '
        'K83ToolStripMenuItem
        '
        Me.K83ToolStripMenuItem.Name = "K83ToolStripMenuItem"
        Me.K83ToolStripMenuItem.Text = "K83"
        '
        'K85ToolStripMenuItem
        '
        Me.K85ToolStripMenuItem.Name = "K85ToolStripMenuItem"
        Me.K85ToolStripMenuItem.Text = "K85"
        '
        'F100ToolStripMenuItem
        '
        Me.F100ToolStripMenuItem.Name = "F100ToolStripMenuItem"
        Me.F100ToolStripMenuItem.Text = "F100"
        '
        'M1PTToolStripMenuItem
        '
        Me.M1PTToolStripMenuItem.Name = "M1PTToolStripMenuItem"
        Me.M1PTToolStripMenuItem.Text = "M1PT"
        '
        'C3PZTToolStripMenuItem
        '
        Me.C3PZTToolStripMenuItem.Name = "C3PZTToolStripMenuItem"
        Me.C3PZTToolStripMenuItem.Text = "C3PZT"
        '
        'LTToolStripMenuItem
        '
        Me.LTToolStripMenuItem.Name = "LTToolStripMenuItem"
        Me.LTToolStripMenuItem.Text = "LT"
        '
        'PVCDNVacToolStripMenuItem
        '
        Me.PVCDNVacToolStripMenuItem.Name = "PVCDNVacToolStripMenuItem"
        Me.PVCDNVacToolStripMenuItem.Text = "PVCDNVac"
        '
        '媒質ToolStripMenuItem
        '
        Me.媒質ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.水50ToolStripMenuItem, Me.パイレックスガラスToolStripMenuItem, Me.空気ToolStripMenuItem, Me.コンクリートToolStripMenuItem, Me.軟質ゴムToolStripMenuItem})
        Me.媒質ToolStripMenuItem.Name = "媒質ToolStripMenuItem"
        Me.媒質ToolStripMenuItem.Text = "媒質"
        '
        '水50ToolStripMenuItem
        '
        Me.水50ToolStripMenuItem.Name = "水50ToolStripMenuItem"
        Me.水50ToolStripMenuItem.Text = "水50"
        '
        'パイレックスガラスToolStripMenuItem
        '
        Me.パイレックスガラスToolStripMenuItem.Name = "パイレックスガラスToolStripMenuItem"
        Me.パイレックスガラスToolStripMenuItem.Text = "パイレックスガラス"
        '
        '空気ToolStripMenuItem
        '
        Me.空気ToolStripMenuItem.Name = "空気ToolStripMenuItem"
        Me.空気ToolStripMenuItem.Text = "空気"
        '
        'コンクリートToolStripMenuItem
        '
        Me.コンクリートToolStripMenuItem.Name = "コンクリートToolStripMenuItem"
        Me.コンクリートToolStripMenuItem.Text = "コンクリート"
        '
        '軟質ゴムToolStripMenuItem
        '
        Me.軟質ゴムToolStripMenuItem.Name = "軟質ゴムToolStripMenuItem"
        Me.軟質ゴムToolStripMenuItem.Text = "軟質ゴム"
        '
        'ヘルプToolStripMenuItem
        '
        Me.ヘルプToolStripMenuItem.Name = "ヘルプToolStripMenuItem"
        Me.ヘルプToolStripMenuItem.Text = "ヘルプ"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TextBox13)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextBox14)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TextBox15)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBox17)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.TextBox16)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TextBox5)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.TextBox6)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.TextBox7)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.TextBox8)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.TextBox9)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.TextBox11)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.TextBox12)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.TextBox18)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.TextBox19)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.TextBox20)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.TextBox21)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.TextBox22)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.ComboBox2)
        Me.GroupBox1.Controls.Add(Me.CheckBox11)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Controls.Add(Me.CheckBox10)
        Me.GroupBox1.Controls.Add(Me.CheckBox5)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.TextBox10)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(992, 196)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "入力"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Vl 縦波音速"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(90, 20)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(50, 19)
        Me.TextBox13.Text = "3050"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(148, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Vt 横波音速"
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(230, 20)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(50, 19)
        Me.TextBox14.Text = "1525"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(288, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "R 密度"
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(370, 20)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(50, 19)
        Me.TextBox15.Text = "6.2"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(428, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Vw 媒質音速"
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(510, 20)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(50, 19)
        Me.TextBox17.Text = "1500"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(568, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Rw 媒質密度"
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(650, 20)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(50, 19)
        Me.TextBox16.Text = "1"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(708, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "L 距離"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(790, 20)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(50, 19)
        Me.TextBox1.Text = "30"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(848, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "D 径"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(930, 20)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(50, 19)
        Me.TextBox2.Text = "10"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "H 横ずれ"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(90, 46)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(50, 19)
        Me.TextBox3.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(148, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "角度制限(度)"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(230, 46)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(50, 19)
        Me.TextBox4.Text = "90"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(288, 49)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "波長(点)"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(370, 46)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(50, 19)
        Me.TextBox5.Text = "50"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(428, 49)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "振動子厚(点)"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(510, 46)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(50, 19)
        Me.TextBox6.Text = "10"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(568, 49)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Ave"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(650, 46)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(50, 19)
        Me.TextBox7.Text = "2"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(708, 49)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "RC"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(790, 46)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(50, 19)
        Me.TextBox8.Text = "1"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(848, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "L 列数"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(930, 46)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(50, 19)
        Me.TextBox9.Text = "20"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 75)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "L ピッチ"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(90, 72)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(50, 19)
        Me.TextBox11.Text = "5"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(148, 75)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "H 行数"
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(230, 72)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(50, 19)
        Me.TextBox12.Text = "20"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(288, 75)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "H ピッチ"
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(370, 72)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(50, 19)
        Me.TextBox18.Text = "1"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(428, 75)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "Linhibit"
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(510, 72)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(50, 19)
        Me.TextBox19.Text = "0"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(568, 75)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Hinhibit"
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(650, 72)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(50, 19)
        Me.TextBox20.Text = "0"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(708, 75)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "DspSlope(度)"
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(790, 72)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(50, 19)
        Me.TextBox21.Text = "30"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(848, 75)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "DspSlopeR(点)"
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(930, 72)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(50, 19)
        Me.TextBox22.Text = "150"
        '
        'ComboBox1
        '
        Me.ComboBox1.Items.AddRange(New Object() {"Circle2D", "Rect2D", "Rect2DI", "Circle2DI", "Rect3D", "Circle3D", "Rect3DI", "Circle3DI"})
        Me.ComboBox1.Location = New System.Drawing.Point(8, 102)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(100, 20)
        Me.ComboBox1.Text = "Circle2D"
        '
        'ComboBox2
        '
        Me.ComboBox2.Items.AddRange(New Object() {"POS.", "NEG.", "FULL"})
        Me.ComboBox2.Location = New System.Drawing.Point(115, 102)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(70, 20)
        Me.ComboBox2.Text = "POS."
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(200, 104)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Text = "y 透過率"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(300, 104)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Text = "d 微分"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(390, 104)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Text = "i 厚み"
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(480, 104)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Text = "両極(Ave)"
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(580, 104)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Text = "スケール線"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(690, 105)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "ゲイン"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(740, 102)
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(50, 19)
        Me.NumericUpDown1.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RadioButton14)
        Me.Panel1.Controls.Add(Me.RadioButton15)
        Me.Panel1.Location = New System.Drawing.Point(8, 132)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(140, 24)
        '
        'RadioButton14
        '
        Me.RadioButton14.Checked = True
        Me.RadioButton14.Location = New System.Drawing.Point(4, 2)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(60, 20)
        Me.RadioButton14.Text = "COS"
        '
        'RadioButton15
        '
        Me.RadioButton15.Location = New System.Drawing.Point(69, 2)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(60, 20)
        Me.RadioButton15.Text = "SIN"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RadioButton1)
        Me.Panel2.Controls.Add(Me.RadioButton2)
        Me.Panel2.Controls.Add(Me.RadioButton3)
        Me.Panel2.Location = New System.Drawing.Point(155, 132)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(200, 24)
        '
        'RadioButton1
        '
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(4, 2)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(60, 20)
        Me.RadioButton1.Text = "2D"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(69, 2)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(60, 20)
        Me.RadioButton2.Text = "3D"
        '
        'RadioButton3
        '
        Me.RadioButton3.Location = New System.Drawing.Point(134, 2)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(60, 20)
        Me.RadioButton3.Text = "3DL"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.RadioButton4)
        Me.Panel3.Controls.Add(Me.RadioButton5)
        Me.Panel3.Location = New System.Drawing.Point(360, 132)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(140, 24)
        '
        'RadioButton4
        '
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New System.Drawing.Point(4, 2)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(60, 20)
        Me.RadioButton4.Text = "線"
        '
        'RadioButton5
        '
        Me.RadioButton5.Location = New System.Drawing.Point(69, 2)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(60, 20)
        Me.RadioButton5.Text = "箱"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(8, 162)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 26)
        Me.Button1.Text = "1点計算"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(115, 162)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 26)
        Me.Button3.Text = "マップ計算"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(240, 162)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(110, 26)
        Me.Button6.Text = "縦波臨界角"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(355, 162)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(110, 26)
        Me.Button7.Text = "横波臨界角"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(472, 165)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(80, 19)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 780)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "受信特性"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 探触子ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents K81ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents K83ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents K85ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F100ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M1PTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C3PZTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PVCDNVacToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 媒質ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 水50ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents パイレックスガラスToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 空気ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents コンクリートToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 軟質ゴムToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton14 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton15 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
End Class
