<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cjbiao
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cjbiao))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.打开模板ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.增加字段ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.插入字段ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.删除字段ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.预览ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.退出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.打开模板ToolStripMenuItem, Me.增加字段ToolStripMenuItem, Me.插入字段ToolStripMenuItem, Me.删除字段ToolStripMenuItem, Me.预览ToolStripMenuItem, Me.保存ToolStripMenuItem, Me.退出ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(975, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '打开模板ToolStripMenuItem
        '
        Me.打开模板ToolStripMenuItem.Name = "打开模板ToolStripMenuItem"
        Me.打开模板ToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.打开模板ToolStripMenuItem.Text = "打开模板"
        '
        '增加字段ToolStripMenuItem
        '
        Me.增加字段ToolStripMenuItem.Name = "增加字段ToolStripMenuItem"
        Me.增加字段ToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.增加字段ToolStripMenuItem.Text = "增加字段"
        '
        '插入字段ToolStripMenuItem
        '
        Me.插入字段ToolStripMenuItem.Name = "插入字段ToolStripMenuItem"
        Me.插入字段ToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.插入字段ToolStripMenuItem.Text = "插入字段"
        '
        '删除字段ToolStripMenuItem
        '
        Me.删除字段ToolStripMenuItem.Name = "删除字段ToolStripMenuItem"
        Me.删除字段ToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.删除字段ToolStripMenuItem.Text = "删除字段"
        '
        '预览ToolStripMenuItem
        '
        Me.预览ToolStripMenuItem.Name = "预览ToolStripMenuItem"
        Me.预览ToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.预览ToolStripMenuItem.Text = "预览"
        '
        '保存ToolStripMenuItem
        '
        Me.保存ToolStripMenuItem.Name = "保存ToolStripMenuItem"
        Me.保存ToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.保存ToolStripMenuItem.Text = "保存"
        '
        '退出ToolStripMenuItem
        '
        Me.退出ToolStripMenuItem.Name = "退出ToolStripMenuItem"
        Me.退出ToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.退出ToolStripMenuItem.Text = "退出"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "数据表名称"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(97, 31)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(299, 21)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Text = "数据表1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(41, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "字段名称"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(174, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "字段属性"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(283, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "字段长度"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(12, 77)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(134, 21)
        Me.TextBox2.TabIndex = 6
        Me.TextBox2.Text = "ID"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(282, 78)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(54, 21)
        Me.TextBox3.TabIndex = 7
        Me.TextBox3.Text = "4"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Byte(单字节)", "short(双字节)", "Integer(四字节)", "Long(八字节)", "single(单精度)", "double(双精度)", "string(字符串)", "string(掩码字符串)", "Boolean(真或假)", "date(日期)", "time(时分秒)", "网址(格式化字符串)", "任意文件(如图片、软件)"})
        Me.ComboBox1.Location = New System.Drawing.Point(152, 78)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(118, 20)
        Me.ComboBox1.TabIndex = 8
        Me.ComboBox1.Text = "Integer(四字节)"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Byte(单字节)", "short(双字节)", "Integer(四字节)", "Long(八字节)", "single(单精度)", "double(双精度)", "string(字符串)", "string(掩码字符串)", "Boolean(真或假)", "date(日期)", "time(时分秒)", "网址(格式化字符串)", "任意文件(如图片、软件)"})
        Me.ComboBox2.Location = New System.Drawing.Point(152, 105)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(118, 20)
        Me.ComboBox2.TabIndex = 11
        Me.ComboBox2.Text = "string(字符串)"
        '
        'TextBox4
        '
        Me.TextBox4.Enabled = False
        Me.TextBox4.Location = New System.Drawing.Point(282, 104)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(54, 21)
        Me.TextBox4.TabIndex = 10
        Me.TextBox4.Text = "24"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(12, 104)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(134, 21)
        Me.TextBox5.TabIndex = 9
        Me.TextBox5.Text = "识别码"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'cjbiao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(975, 640)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "cjbiao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "数据表设计"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 打开模板ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 增加字段ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 插入字段ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 删除字段ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 预览ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 退出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
