<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainScr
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.bookNameCB = New System.Windows.Forms.ComboBox
        Me.pltNameCB = New System.Windows.Forms.ComboBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.TextBox19 = New System.Windows.Forms.TextBox
        Me.TextBox20 = New System.Windows.Forms.TextBox
        Me.tb_ctrl10 = New System.Windows.Forms.TextBox
        Me.tb_ctrl9 = New System.Windows.Forms.TextBox
        Me.tb_ctrl8 = New System.Windows.Forms.TextBox
        Me.tb_ctrl7 = New System.Windows.Forms.TextBox
        Me.tb_ctrl6 = New System.Windows.Forms.TextBox
        Me.tb_ctrl5 = New System.Windows.Forms.TextBox
        Me.tb_ctrl4 = New System.Windows.Forms.TextBox
        Me.tb_ctrl3 = New System.Windows.Forms.TextBox
        Me.tb_ctrl2 = New System.Windows.Forms.TextBox
        Me.tb_ctrl1 = New System.Windows.Forms.TextBox
        Me.tb_alt10 = New System.Windows.Forms.TextBox
        Me.tb_alt9 = New System.Windows.Forms.TextBox
        Me.tb_alt8 = New System.Windows.Forms.TextBox
        Me.tb_alt7 = New System.Windows.Forms.TextBox
        Me.tb_alt6 = New System.Windows.Forms.TextBox
        Me.tb_alt5 = New System.Windows.Forms.TextBox
        Me.tb_alt4 = New System.Windows.Forms.TextBox
        Me.tb_alt3 = New System.Windows.Forms.TextBox
        Me.tb_alt2 = New System.Windows.Forms.TextBox
        Me.tb_alt1 = New System.Windows.Forms.TextBox
        Me.userNameCB = New System.Windows.Forms.ComboBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'bookNameCB
        '
        Me.bookNameCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.bookNameCB.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bookNameCB.FormattingEnabled = True
        Me.bookNameCB.Location = New System.Drawing.Point(143, 1)
        Me.bookNameCB.Name = "bookNameCB"
        Me.bookNameCB.Size = New System.Drawing.Size(155, 20)
        Me.bookNameCB.TabIndex = 9
        '
        'pltNameCB
        '
        Me.pltNameCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pltNameCB.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pltNameCB.FormattingEnabled = True
        Me.pltNameCB.Location = New System.Drawing.Point(304, 1)
        Me.pltNameCB.Name = "pltNameCB"
        Me.pltNameCB.Size = New System.Drawing.Size(193, 20)
        Me.pltNameCB.TabIndex = 10
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.SpringGreen
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(8, 24)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(98, 23)
        Me.TextBox1.TabIndex = 12
        Me.TextBox1.Text = "CTRL-1"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.SpringGreen
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(109, 24)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(98, 23)
        Me.TextBox2.TabIndex = 13
        Me.TextBox2.Text = "CTRL-2"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.SpringGreen
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox3.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(210, 24)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(98, 23)
        Me.TextBox3.TabIndex = 14
        Me.TextBox3.Text = "CTRL-3"
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.SpringGreen
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox4.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(311, 24)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(98, 23)
        Me.TextBox4.TabIndex = 15
        Me.TextBox4.Text = "CTRL-4"
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.SpringGreen
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox5.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox5.Location = New System.Drawing.Point(412, 24)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(98, 23)
        Me.TextBox5.TabIndex = 16
        Me.TextBox5.Text = "CTRL-5"
        Me.TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.SpringGreen
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox6.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox6.Location = New System.Drawing.Point(513, 24)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(98, 23)
        Me.TextBox6.TabIndex = 17
        Me.TextBox6.Text = "CTRL-6"
        Me.TextBox6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.Color.SpringGreen
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox7.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox7.Location = New System.Drawing.Point(614, 24)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(98, 23)
        Me.TextBox7.TabIndex = 18
        Me.TextBox7.Text = "CTRL-7"
        Me.TextBox7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.SpringGreen
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox8.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox8.Location = New System.Drawing.Point(715, 24)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(98, 23)
        Me.TextBox8.TabIndex = 19
        Me.TextBox8.Text = "CTRL-8"
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.Color.SpringGreen
        Me.TextBox9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox9.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox9.Location = New System.Drawing.Point(816, 24)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(98, 23)
        Me.TextBox9.TabIndex = 20
        Me.TextBox9.Text = "CTRL-9"
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.SpringGreen
        Me.TextBox10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox10.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox10.Location = New System.Drawing.Point(917, 24)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(98, 23)
        Me.TextBox10.TabIndex = 21
        Me.TextBox10.Text = "CTRL-0"
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextBox11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox11.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox11.Location = New System.Drawing.Point(917, 65)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(98, 23)
        Me.TextBox11.TabIndex = 31
        Me.TextBox11.Text = "ALT-0"
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextBox12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox12.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox12.Location = New System.Drawing.Point(816, 65)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(98, 23)
        Me.TextBox12.TabIndex = 30
        Me.TextBox12.Text = "ALT-9"
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextBox13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox13.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox13.Location = New System.Drawing.Point(715, 65)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(98, 23)
        Me.TextBox13.TabIndex = 29
        Me.TextBox13.Text = "ALT-8"
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox14
        '
        Me.TextBox14.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextBox14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox14.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox14.Location = New System.Drawing.Point(614, 65)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(98, 23)
        Me.TextBox14.TabIndex = 28
        Me.TextBox14.Text = "ALT-7"
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox15
        '
        Me.TextBox15.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextBox15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox15.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox15.Location = New System.Drawing.Point(513, 65)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(98, 23)
        Me.TextBox15.TabIndex = 27
        Me.TextBox15.Text = "ALT-6"
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextBox16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox16.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox16.Location = New System.Drawing.Point(412, 65)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(98, 23)
        Me.TextBox16.TabIndex = 26
        Me.TextBox16.Text = "ALT-5"
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox17
        '
        Me.TextBox17.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextBox17.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox17.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox17.Location = New System.Drawing.Point(311, 65)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(98, 23)
        Me.TextBox17.TabIndex = 25
        Me.TextBox17.Text = "ALT-4"
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox18
        '
        Me.TextBox18.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextBox18.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox18.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox18.Location = New System.Drawing.Point(210, 65)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(98, 23)
        Me.TextBox18.TabIndex = 24
        Me.TextBox18.Text = "ALT-3"
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox19
        '
        Me.TextBox19.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextBox19.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox19.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox19.Location = New System.Drawing.Point(109, 65)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(98, 23)
        Me.TextBox19.TabIndex = 23
        Me.TextBox19.Text = "ALT-2"
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox20
        '
        Me.TextBox20.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextBox20.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox20.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox20.Location = New System.Drawing.Point(8, 66)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(98, 23)
        Me.TextBox20.TabIndex = 22
        Me.TextBox20.Text = "ALT-1"
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tb_ctrl10
        '
        Me.tb_ctrl10.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_ctrl10.Location = New System.Drawing.Point(917, 41)
        Me.tb_ctrl10.Name = "tb_ctrl10"
        Me.tb_ctrl10.Size = New System.Drawing.Size(98, 24)
        Me.tb_ctrl10.TabIndex = 41
        '
        'tb_ctrl9
        '
        Me.tb_ctrl9.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_ctrl9.Location = New System.Drawing.Point(816, 41)
        Me.tb_ctrl9.Name = "tb_ctrl9"
        Me.tb_ctrl9.Size = New System.Drawing.Size(98, 24)
        Me.tb_ctrl9.TabIndex = 40
        '
        'tb_ctrl8
        '
        Me.tb_ctrl8.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_ctrl8.Location = New System.Drawing.Point(715, 41)
        Me.tb_ctrl8.Name = "tb_ctrl8"
        Me.tb_ctrl8.Size = New System.Drawing.Size(98, 24)
        Me.tb_ctrl8.TabIndex = 39
        '
        'tb_ctrl7
        '
        Me.tb_ctrl7.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_ctrl7.Location = New System.Drawing.Point(614, 41)
        Me.tb_ctrl7.Name = "tb_ctrl7"
        Me.tb_ctrl7.Size = New System.Drawing.Size(98, 24)
        Me.tb_ctrl7.TabIndex = 38
        '
        'tb_ctrl6
        '
        Me.tb_ctrl6.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_ctrl6.Location = New System.Drawing.Point(513, 41)
        Me.tb_ctrl6.Name = "tb_ctrl6"
        Me.tb_ctrl6.Size = New System.Drawing.Size(98, 24)
        Me.tb_ctrl6.TabIndex = 37
        '
        'tb_ctrl5
        '
        Me.tb_ctrl5.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_ctrl5.Location = New System.Drawing.Point(412, 41)
        Me.tb_ctrl5.Name = "tb_ctrl5"
        Me.tb_ctrl5.Size = New System.Drawing.Size(98, 24)
        Me.tb_ctrl5.TabIndex = 36
        '
        'tb_ctrl4
        '
        Me.tb_ctrl4.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_ctrl4.Location = New System.Drawing.Point(311, 41)
        Me.tb_ctrl4.Name = "tb_ctrl4"
        Me.tb_ctrl4.Size = New System.Drawing.Size(98, 24)
        Me.tb_ctrl4.TabIndex = 35
        '
        'tb_ctrl3
        '
        Me.tb_ctrl3.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_ctrl3.Location = New System.Drawing.Point(210, 41)
        Me.tb_ctrl3.Name = "tb_ctrl3"
        Me.tb_ctrl3.Size = New System.Drawing.Size(98, 24)
        Me.tb_ctrl3.TabIndex = 34
        '
        'tb_ctrl2
        '
        Me.tb_ctrl2.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_ctrl2.Location = New System.Drawing.Point(109, 41)
        Me.tb_ctrl2.Name = "tb_ctrl2"
        Me.tb_ctrl2.Size = New System.Drawing.Size(98, 24)
        Me.tb_ctrl2.TabIndex = 33
        '
        'tb_ctrl1
        '
        Me.tb_ctrl1.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_ctrl1.Location = New System.Drawing.Point(8, 41)
        Me.tb_ctrl1.Name = "tb_ctrl1"
        Me.tb_ctrl1.Size = New System.Drawing.Size(98, 24)
        Me.tb_ctrl1.TabIndex = 32
        '
        'tb_alt10
        '
        Me.tb_alt10.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_alt10.Location = New System.Drawing.Point(917, 83)
        Me.tb_alt10.Name = "tb_alt10"
        Me.tb_alt10.Size = New System.Drawing.Size(98, 24)
        Me.tb_alt10.TabIndex = 51
        '
        'tb_alt9
        '
        Me.tb_alt9.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_alt9.Location = New System.Drawing.Point(816, 83)
        Me.tb_alt9.Name = "tb_alt9"
        Me.tb_alt9.Size = New System.Drawing.Size(98, 24)
        Me.tb_alt9.TabIndex = 50
        '
        'tb_alt8
        '
        Me.tb_alt8.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_alt8.Location = New System.Drawing.Point(715, 83)
        Me.tb_alt8.Name = "tb_alt8"
        Me.tb_alt8.Size = New System.Drawing.Size(98, 24)
        Me.tb_alt8.TabIndex = 49
        '
        'tb_alt7
        '
        Me.tb_alt7.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_alt7.Location = New System.Drawing.Point(614, 83)
        Me.tb_alt7.Name = "tb_alt7"
        Me.tb_alt7.Size = New System.Drawing.Size(98, 24)
        Me.tb_alt7.TabIndex = 48
        '
        'tb_alt6
        '
        Me.tb_alt6.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_alt6.Location = New System.Drawing.Point(513, 83)
        Me.tb_alt6.Name = "tb_alt6"
        Me.tb_alt6.Size = New System.Drawing.Size(98, 24)
        Me.tb_alt6.TabIndex = 47
        '
        'tb_alt5
        '
        Me.tb_alt5.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_alt5.Location = New System.Drawing.Point(412, 83)
        Me.tb_alt5.Name = "tb_alt5"
        Me.tb_alt5.Size = New System.Drawing.Size(98, 24)
        Me.tb_alt5.TabIndex = 46
        '
        'tb_alt4
        '
        Me.tb_alt4.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_alt4.Location = New System.Drawing.Point(311, 83)
        Me.tb_alt4.Name = "tb_alt4"
        Me.tb_alt4.Size = New System.Drawing.Size(98, 24)
        Me.tb_alt4.TabIndex = 45
        '
        'tb_alt3
        '
        Me.tb_alt3.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_alt3.Location = New System.Drawing.Point(210, 83)
        Me.tb_alt3.Name = "tb_alt3"
        Me.tb_alt3.Size = New System.Drawing.Size(98, 24)
        Me.tb_alt3.TabIndex = 44
        '
        'tb_alt2
        '
        Me.tb_alt2.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_alt2.Location = New System.Drawing.Point(109, 83)
        Me.tb_alt2.Name = "tb_alt2"
        Me.tb_alt2.Size = New System.Drawing.Size(98, 24)
        Me.tb_alt2.TabIndex = 43
        '
        'tb_alt1
        '
        Me.tb_alt1.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tb_alt1.Location = New System.Drawing.Point(8, 84)
        Me.tb_alt1.Name = "tb_alt1"
        Me.tb_alt1.Size = New System.Drawing.Size(98, 24)
        Me.tb_alt1.TabIndex = 42
        '
        'userNameCB
        '
        Me.userNameCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.userNameCB.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.userNameCB.FormattingEnabled = True
        Me.userNameCB.Location = New System.Drawing.Point(8, 1)
        Me.userNameCB.Name = "userNameCB"
        Me.userNameCB.Size = New System.Drawing.Size(129, 20)
        Me.userNameCB.TabIndex = 52
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(501, 0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(79, 22)
        Me.Button3.TabIndex = 54
        Me.Button3.Text = "読み込み"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(586, 1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(97, 20)
        Me.Button1.TabIndex = 59
        Me.Button1.Text = "変更を保存"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(689, 1)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(89, 21)
        Me.Button2.TabIndex = 60
        Me.Button2.Text = "使い方"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(786, 0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(152, 22)
        Me.Button4.TabIndex = 62
        Me.Button4.Text = "金庫表示(複数表示可)"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(944, 1)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(70, 21)
        Me.Button5.TabIndex = 63
        Me.Button5.Text = "オプション"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'MainScr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1018, 109)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.userNameCB)
        Me.Controls.Add(Me.tb_alt10)
        Me.Controls.Add(Me.tb_alt9)
        Me.Controls.Add(Me.tb_alt8)
        Me.Controls.Add(Me.tb_alt7)
        Me.Controls.Add(Me.tb_alt6)
        Me.Controls.Add(Me.tb_alt5)
        Me.Controls.Add(Me.tb_alt4)
        Me.Controls.Add(Me.tb_alt3)
        Me.Controls.Add(Me.tb_alt2)
        Me.Controls.Add(Me.tb_alt1)
        Me.Controls.Add(Me.tb_ctrl10)
        Me.Controls.Add(Me.tb_ctrl9)
        Me.Controls.Add(Me.tb_ctrl8)
        Me.Controls.Add(Me.tb_ctrl7)
        Me.Controls.Add(Me.tb_ctrl6)
        Me.Controls.Add(Me.tb_ctrl5)
        Me.Controls.Add(Me.tb_ctrl4)
        Me.Controls.Add(Me.tb_ctrl3)
        Me.Controls.Add(Me.tb_ctrl2)
        Me.Controls.Add(Me.tb_ctrl1)
        Me.Controls.Add(Me.TextBox11)
        Me.Controls.Add(Me.TextBox12)
        Me.Controls.Add(Me.TextBox13)
        Me.Controls.Add(Me.TextBox14)
        Me.Controls.Add(Me.TextBox15)
        Me.Controls.Add(Me.TextBox16)
        Me.Controls.Add(Me.TextBox17)
        Me.Controls.Add(Me.TextBox18)
        Me.Controls.Add(Me.TextBox19)
        Me.Controls.Add(Me.TextBox20)
        Me.Controls.Add(Me.TextBox10)
        Me.Controls.Add(Me.TextBox9)
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.pltNameCB)
        Me.Controls.Add(Me.bookNameCB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "MainScr"
        Me.Text = "FFXI MacroDisplay　Ver2.0"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bookNameCB As System.Windows.Forms.ComboBox
    Friend WithEvents pltNameCB As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents tb_ctrl10 As System.Windows.Forms.TextBox
    Friend WithEvents tb_ctrl9 As System.Windows.Forms.TextBox
    Friend WithEvents tb_ctrl8 As System.Windows.Forms.TextBox
    Friend WithEvents tb_ctrl7 As System.Windows.Forms.TextBox
    Friend WithEvents tb_ctrl6 As System.Windows.Forms.TextBox
    Friend WithEvents tb_ctrl5 As System.Windows.Forms.TextBox
    Friend WithEvents tb_ctrl4 As System.Windows.Forms.TextBox
    Friend WithEvents tb_ctrl3 As System.Windows.Forms.TextBox
    Friend WithEvents tb_ctrl2 As System.Windows.Forms.TextBox
    Friend WithEvents tb_ctrl1 As System.Windows.Forms.TextBox
    Friend WithEvents tb_alt10 As System.Windows.Forms.TextBox
    Friend WithEvents tb_alt9 As System.Windows.Forms.TextBox
    Friend WithEvents tb_alt8 As System.Windows.Forms.TextBox
    Friend WithEvents tb_alt7 As System.Windows.Forms.TextBox
    Friend WithEvents tb_alt6 As System.Windows.Forms.TextBox
    Friend WithEvents tb_alt5 As System.Windows.Forms.TextBox
    Friend WithEvents tb_alt4 As System.Windows.Forms.TextBox
    Friend WithEvents tb_alt3 As System.Windows.Forms.TextBox
    Friend WithEvents tb_alt2 As System.Windows.Forms.TextBox
    Friend WithEvents tb_alt1 As System.Windows.Forms.TextBox
    Friend WithEvents userNameCB As System.Windows.Forms.ComboBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button

End Class
