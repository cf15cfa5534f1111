<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.NewBtn3 = New Ctrls.newBtn
        Me.NewBtn2 = New Ctrls.newBtn
        Me.NewBtn1 = New Ctrls.newBtn
        Me.ComBox2 = New Ctrls.ComBox
        Me.ComBox1 = New Ctrls.ComBox
        Me.ComBox4 = New Ctrls.ComBox
        Me.MyComo1 = New Ctrls.MyComo
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.NewBtn4 = New Ctrls.newBtn
        Me.NewListView1 = New Ctrls.NewListView
        Me.NewListView2 = New Ctrls.NewListView
        Me.WebBox1 = New Ctrls.WebBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NewBtn3
        '
        Me.NewBtn3._bIco = CType(resources.GetObject("NewBtn3._bIco"), System.Drawing.Image)
        Me.NewBtn3._MyLabelT = "保存已注册域名"
        Me.NewBtn3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewBtn3.BackgroundImage = CType(resources.GetObject("NewBtn3.BackgroundImage"), System.Drawing.Image)
        Me.NewBtn3.Location = New System.Drawing.Point(719, 59)
        Me.NewBtn3.Name = "NewBtn3"
        Me.NewBtn3.Size = New System.Drawing.Size(135, 42)
        Me.NewBtn3.TabIndex = 11
        '
        'NewBtn2
        '
        Me.NewBtn2._bIco = CType(resources.GetObject("NewBtn2._bIco"), System.Drawing.Image)
        Me.NewBtn2._MyLabelT = "结束"
        Me.NewBtn2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewBtn2.BackgroundImage = CType(resources.GetObject("NewBtn2.BackgroundImage"), System.Drawing.Image)
        Me.NewBtn2.Location = New System.Drawing.Point(645, 59)
        Me.NewBtn2.Name = "NewBtn2"
        Me.NewBtn2.Size = New System.Drawing.Size(76, 42)
        Me.NewBtn2.TabIndex = 10
        '
        'NewBtn1
        '
        Me.NewBtn1._bIco = CType(resources.GetObject("NewBtn1._bIco"), System.Drawing.Image)
        Me.NewBtn1._MyLabelT = "开始"
        Me.NewBtn1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewBtn1.BackgroundImage = CType(resources.GetObject("NewBtn1.BackgroundImage"), System.Drawing.Image)
        Me.NewBtn1.Location = New System.Drawing.Point(572, 59)
        Me.NewBtn1.Name = "NewBtn1"
        Me.NewBtn1.Size = New System.Drawing.Size(76, 42)
        Me.NewBtn1.TabIndex = 9
        '
        'ComBox2
        '
        Me.ComBox2._bIco = CType(resources.GetObject("ComBox2._bIco"), System.Drawing.Image)
        Me.ComBox2._MyLabelT = "组合方式"
        Me.ComBox2._StrList = "AB,AAB,ABB,ABA,AAA,ABBB,AABB,AAAB,AAAA,ABAB,ABAA,AABA,ABBA"
        Me.ComBox2.BackgroundImage = CType(resources.GetObject("ComBox2.BackgroundImage"), System.Drawing.Image)
        Me.ComBox2.Location = New System.Drawing.Point(283, 65)
        Me.ComBox2.Name = "ComBox2"
        Me.ComBox2.Size = New System.Drawing.Size(124, 32)
        Me.ComBox2.TabIndex = 7
        '
        'ComBox1
        '
        Me.ComBox1._bIco = CType(resources.GetObject("ComBox1._bIco"), System.Drawing.Image)
        Me.ComBox1._MyLabelT = "字符长度"
        Me.ComBox1._StrList = "两位单拼,三位单拼,四位单拼,五位单拼"
        Me.ComBox1.BackgroundImage = CType(resources.GetObject("ComBox1.BackgroundImage"), System.Drawing.Image)
        Me.ComBox1.Location = New System.Drawing.Point(155, 65)
        Me.ComBox1.Name = "ComBox1"
        Me.ComBox1.Size = New System.Drawing.Size(122, 32)
        Me.ComBox1.TabIndex = 6
        '
        'ComBox4
        '
        Me.ComBox4._bIco = CType(resources.GetObject("ComBox4._bIco"), System.Drawing.Image)
        Me.ComBox4._MyLabelT = "字符长度"
        Me.ComBox4._StrList = "两位单拼,三位单拼,四位单拼,五位单拼"
        Me.ComBox4.BackgroundImage = CType(resources.GetObject("ComBox4.BackgroundImage"), System.Drawing.Image)
        Me.ComBox4.Location = New System.Drawing.Point(27, 65)
        Me.ComBox4.Name = "ComBox4"
        Me.ComBox4.Size = New System.Drawing.Size(122, 32)
        Me.ComBox4.TabIndex = 5
        '
        'MyComo1
        '
        Me.MyComo1._CmList = "COM,NET"
        Me.MyComo1._MaxHi = "291"
        Me.MyComo1._selDo = ".COM"
        Me.MyComo1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyComo1.Location = New System.Drawing.Point(413, 64)
        Me.MyComo1.Name = "MyComo1"
        Me.MyComo1.Size = New System.Drawing.Size(158, 33)
        Me.MyComo1.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(9, 113)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(990, 4)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'NewBtn4
        '
        Me.NewBtn4._bIco = CType(resources.GetObject("NewBtn4._bIco"), System.Drawing.Image)
        Me.NewBtn4._MyLabelT = "保存未注册域名"
        Me.NewBtn4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewBtn4.BackgroundImage = CType(resources.GetObject("NewBtn4.BackgroundImage"), System.Drawing.Image)
        Me.NewBtn4.Location = New System.Drawing.Point(851, 59)
        Me.NewBtn4.Name = "NewBtn4"
        Me.NewBtn4.Size = New System.Drawing.Size(135, 42)
        Me.NewBtn4.TabIndex = 16
        '
        'NewListView1
        '
        Me.NewListView1._BoderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.NewListView1._IsSel = False
        Me.NewListView1._WiList = New String(-1) {}
        Me.NewListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NewListView1.Location = New System.Drawing.Point(27, 123)
        Me.NewListView1.Name = "NewListView1"
        Me.NewListView1.Size = New System.Drawing.Size(612, 357)
        Me.NewListView1.TabIndex = 17
        '
        'NewListView2
        '
        Me.NewListView2._BoderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.NewListView2._IsSel = False
        Me.NewListView2._WiList = New String(-1) {}
        Me.NewListView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewListView2.Location = New System.Drawing.Point(645, 123)
        Me.NewListView2.Name = "NewListView2"
        Me.NewListView2.Size = New System.Drawing.Size(335, 357)
        Me.NewListView2.TabIndex = 18
        '
        'WebBox1
        '
        Me.WebBox1._BoderColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.WebBox1._NewWindow = True
        Me.WebBox1._ShowBar = False
        Me.WebBox1._Url = "about:blank"
        Me.WebBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBox1.Location = New System.Drawing.Point(27, 486)
        Me.WebBox1.Name = "WebBox1"
        Me.WebBox1.Size = New System.Drawing.Size(953, 26)
        Me.WebBox1.TabIndex = 19
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 535)
        Me.Controls.Add(Me.WebBox1)
        Me.Controls.Add(Me.MyComo1)
        Me.Controls.Add(Me.ComBox2)
        Me.Controls.Add(Me.ComBox1)
        Me.Controls.Add(Me.ComBox4)
        Me.Controls.Add(Me.NewListView2)
        Me.Controls.Add(Me.NewListView1)
        Me.Controls.Add(Me.NewBtn4)
        Me.Controls.Add(Me.NewBtn3)
        Me.Controls.Add(Me.NewBtn2)
        Me.Controls.Add(Me.NewBtn1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainForm"
        Me.Text = "拼音域名批量查询（免费版）"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MyComo1 As Ctrls.MyComo
    Friend WithEvents ComBox4 As Ctrls.ComBox
    Friend WithEvents ComBox1 As Ctrls.ComBox
    Friend WithEvents ComBox2 As Ctrls.ComBox
    Friend WithEvents NewBtn1 As Ctrls.newBtn
    Friend WithEvents NewBtn2 As Ctrls.newBtn
    Friend WithEvents NewBtn3 As Ctrls.newBtn
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents NewBtn4 As Ctrls.newBtn
    Friend WithEvents NewListView1 As Ctrls.NewListView
    Friend WithEvents NewListView2 As Ctrls.NewListView
    Friend WithEvents WebBox1 As Ctrls.WebBox
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
End Class
