''' <summary>
''' Designs a table template: each field is one row of three controls, a name box, a type combo and
''' a length box. Rows 0 and 1 are the fixed id and 识别码 entries and have no runtime controls, while
''' rows 2 to 51 are built at runtime. Adding or inserting grows Ziduanshu and creates a row, and
''' deleting shifts rows up and drops the last one. Clicks on any row's controls set xuanzshu, the
''' row that insert and delete act on. Saving rebuilds Module1.zdtou from the controls with jlZDm,
''' and Bcbiaomb and Bcbiaocsk then write it as the same binary .tuh header, first under the temp
''' folder and then at a path the user picks; DKbiaomb reads that header back into zdtou and
''' Ziduanshu and rebuilds the rows.
''' </summary>
Public Class cjbiao
    ''' <summary>
    ''' Index of the selected row. It is set from a clicked control's name or a changed combo and
    ''' reset to 0 by DKbiaomb; any value below 2 makes insert and delete do nothing.
    ''' </summary>
    Private xuanzshu As Int32
    ''' <summary>
    ''' Row count including the two fixed rows, so the last row's index is Ziduanshu − 1. The add
    ''' command keeps it between 3 and 52, while opening a file takes it straight from the file.
    ''' </summary>
    Friend Ziduanshu As Int32
    Private sjfilename As String
    ''' <summary>
    ''' Table name from TextBox1 plus .tuh. It is set when Bcbiaomb runs and then offered by
    ''' Bcbiaocsk as the dialog's suggested file name.
    ''' </summary>
    Private jlbmingc As String
    Private kongstr As String
    ''' <summary>
    ''' Its Handles clauses attach textBox1ij_Click and textBox1ij_TextChanged to whatever control
    ''' this field holds; every runtime row control is wired to the same two handlers with
    ''' AddHandler.
    ''' </summary>
    Private WithEvents textBox1ij As TextBox
    ''' <summary>
    ''' The three arrays hold the name box, type combo and length box of each row at the same index,
    ''' 0 to 51. Only indexes from 2 up are filled here, and each control's Name is tbi, cbi or tbj
    ''' plus that index, which the handlers match to find the row.
    ''' </summary>
    Private textBox1i(51) As TextBox
    Private Combo1i(51) As ComboBox
    Private textBox1j(51) As TextBox
    '储存一维
    Friend mysxb() As Thsxbt
    '表属性数组, 用于保存及显示等
    Private Sub MenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As _
            System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked
    End Sub

    Private Sub textBox1i_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Click

    End Sub

    Private Sub TextBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Click

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub


    Private Sub cjbiao_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '装载时,填充默认的ID,识别码.
        Ziduanshu = 1
        ' ReDim Preserve with upper bound 2 gives three slots; rows 0 and 1 are filled and slot 2
        ' stays blank. The add command later resizes to Ziduanshu − 1 with Preserve, so these two
        ' records survive.
        ReDim Preserve Module1.zdtou(Ziduanshu + 1)
        Module1.zdtou(0).ZDm = "id"
        Module1.zdtou(0).ZDsx = 2
        Module1.zdtou(0).ZDc = 4
        Module1.zdtou(1).ZDm = "识别码"
        Module1.zdtou(1).ZDsx = 6
        Module1.zdtou(1).ZDc = 8
    End Sub

    Private Sub 保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 保存ToolStripMenuItem.Click
        Try
            If jlZDm() Then
                ' jlZDm must succeed first because both writers read zdtou. The temp copy is
                ' written before the dialog, so it exists even if the user cancels. Each writer
                ' reports its own errors, and this Catch hides anything else.
                Bcbiaomb()
                Bcbiaocsk()
            Else
                MsgBox("未保存，可能有字段未设置")
            End If
        Catch ex As Exception
        End Try


    End Sub

    Private Sub 插入字段ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 插入字段ToolStripMenuItem.Click
        ' Rows 0 and 1 have no controls and 0 also means nothing is selected, so the command needs
        ' a row of 2 or more.
        If xuanzshu < 2 Then Exit Sub
        '未选中返回  

        Call 增加字段ToolStripMenuItem_Click(sender, e)
        ' The loop runs back to front so each row is copied down before it is overwritten. With
        ' six rows and row 2 selected, rows move 4→5, 3→4, 2→3, and row 2 keeps its old content
        ' for editing. Only ZDsx is moved in zdtou; names and lengths stay in the text boxes,
        ' which jlZDm reads at save. The combos' TextChanged handler moves xuanzshu, so the
        ' selection is put back after the loop.
        Dim nx% = xuanzshu
        For j% = Ziduanshu - 1 To xuanzshu + 1 Step -1
            '因为增加了一个, 反向移动.
            textBox1i(j%).Text = textBox1i(j% - 1).Text
            ' SelectedIndex comes from zdtou, which holds the types as of the last save, load or
            ' shift, and the next line then sets Text from the combo above.
            Combo1i(j%).SelectedIndex = zdtou(j% - 1).ZDsx
            Combo1i(j%).Text = Combo1i(j% - 1).Text
            ' The length is copied after both combo assignments because each of them fires
            ' TextChanged, which overwrites this row's length box with the type's default; copying
            ' last keeps the moved length.
            textBox1j(j%).Text = textBox1j(j% - 1).Text
            zdtou(j%).ZDsx = zdtou(j% - 1).ZDsx
        Next   '或写成 Array.Copy
        xuanzshu = nx%

        textBox1i(xuanzshu).Focus()

    End Sub


    Private Sub 打开模板ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打开模板ToolStripMenuItem.Click
        DKbiaomb()
    End Sub

    Private Sub 退出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出ToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub 删除字段ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除字段ToolStripMenuItem.Click
        '先保存前面的录入
        Dim nx% = xuanzshu
        ' The same rule as insert applies: rows 0 and 1 cannot be deleted, and 0 means nothing is
        ' selected.
        If xuanzshu < 2 Then Exit Sub
        '未选中返回  
        Try
            ' Rows are copied upward from the selected one, so the selected row's content is
            ' overwritten and the last row ends up duplicated until its controls are removed
            ' below. With six rows and row 3 selected, the copies are 4→3 and 5→4.
            For j% = xuanzshu To Ziduanshu - 2  '-----------------未测试---------------
                textBox1i(j%).Text = textBox1i(j% + 1).Text
                Combo1i(j%).SelectedIndex = zdtou(j% + 1).ZDsx
                Combo1i(j%).Text = Combo1i(j% + 1).Text
                textBox1j(j%).Text = textBox1j(j% + 1).Text
                zdtou(j%).ZDsx = zdtou(j% + 1).ZDsx
            Next   '或写成 Array.Copy

            ' The scan over Controls is repeated Count + 1 times, and each pass removes any
            ' control named tbi, tbj or cbi with the last index. With Ziduanshu = 6 these are
            ' tbi5, tbj5 and cbi5. The array slots still hold the removed objects until the add
            ' command replaces them.
            For j% = 0 To Me.Controls.Count
                For Each kj As Control In Me.Controls
                    If kj.Name = "tbi" + (Ziduanshu - 1).ToString Or kj.Name = "tbj" + (Ziduanshu - 1).ToString Or kj.Name = "cbi" + (Ziduanshu - 1).ToString Then
                        Me.Controls.Remove(kj)
                    End If
                Next
            Next

            ' zdtou is not resized here; jlZDm sizes it from Ziduanshu at the next save or
            ' preview.
            Ziduanshu = Ziduanshu - 1

            xuanzshu = nx%
            ' The selection is clamped to the new last row, and focus moves only when that row is
            ' 3 or above.
            If xuanzshu >= Ziduanshu Then xuanzshu = Ziduanshu - 1
            If xuanzshu > 2 Then textBox1i(xuanzshu).Focus()
        Catch ex As Exception
        End Try

    End Sub

    Private Function jlZDm() As Boolean
        '记录表单table中所有录入的字段名, 并保存于定义的记录表中
        Dim zdS% = Ziduanshu
        ' ReDim without Preserve drops all records. Rows 0 and 1 are rewritten as fixed entries,
        ' and rows 2 and up come from the controls. While Ziduanshu is still 1, as after Load,
        ' the array has one slot, so writing index 1 throws and the function returns False.
        ' Nothing saves until a field is added.
        ReDim Module1.zdtou(zdS% - 1)
        Try
            Module1.zdtou(0).ZDm = "Id"
            Module1.zdtou(0).ZDsx = 2
            Module1.zdtou(0).ZDc = 4
            Module1.zdtou(1).ZDm = "识别码"
            Module1.zdtou(1).ZDsx = 6
            Module1.zdtou(1).ZDc = 4 * 6
            For j% = 2 To zdS% - 1
                ' Names are trimmed, which also drops the padding spaces that DKbiaomb leaves in
                ' loaded names.
                Module1.zdtou(j%).ZDm = textBox1i(j%).Text.Trim
                ' The type is stored as the combo's SelectedIndex, which is −1 when the combo text
                ' matches none of its items.
                Module1.zdtou(j%).ZDsx = Combo1i(j%).SelectedIndex
                ' Int32.Parse throws on an empty or non-numeric length, such as the placeholder
                ' 字段长度 of a new row. The function then returns False with zdtou filled only up to
                ' the row before.
                Module1.zdtou(j%).ZDc = Int32.Parse(textBox1j(j%).Text)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub 预览ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 预览ToolStripMenuItem.Click
        Dim xs As New csk属性
        '保存时要动态显示第二行文本:第一行的文本框内容赋给它, 那么保存数据表时可以使用它. 但是名称重复
        '当第一行字段名称的文本框内输入值,则输到第二行文本内.
        Module1.Sjbiao = Me.TextBox1.Text.Trim
        ' The preview opens whatever jlZDm returns, with zdtou filled as far as it got.
        jlZDm()
        xs.Show()
    End Sub
    Private Sub Form_Load()
        Ziduanshu = Ziduanshu
    End Sub
    Private Sub Textbox1_Change(ByVal Index As Integer)
    End Sub
    Private Sub Text1_Click(ByVal Index As Integer)
        ' These two set the selected row from an index directly, where the Click handler gets it
        ' by matching control names.
        xuanzshu = Index
    End Sub
    Private Sub Text2_Click(ByVal Index As Integer)
        xuanzshu = Index
    End Sub

    ''' <summary>
    ''' Builds the header in a memory stream as little-endian values. The layout is an Int32
    ''' version, a 12-byte tag, an Int16 year with month and day bytes, an Int32 field count, and 32
    ''' bytes per field (24 of name, Int32 type, Int32 length). Four Int32 values follow: the sum of
    ''' lengths, the header length, a zero and a format mark. sjlulvchd counts the bytes as they are
    ''' written.
    ''' </summary>
    Private Sub Bcbiaomb()
        '要生成的表头静态信息
        Dim nmstream As New IO.MemoryStream(4096)
        Dim nmbinars As New System.IO.BinaryWriter(nmstream)
        '表头内容
        Dim I%
        Dim nms As Int32 = 101 '版本号4字节
        Dim kongstr$ = "            "
        Dim zdtou3() As Byte
        Dim sjlulvchd%
        Dim nw As Int16
        '数据用户存储初始化, 第一个字节LUHUUH-byte:0-8    32个字节 序列化 
        Dim fd%, zdnr$, zhdlsh&
        jlbmingc = TextBox1.Text + ".tuh"
        '打开现有用户文件
        Try

            ' zhdlsh& is still 0 here. With Ziduanshu = 5 and table 数据表1, the copy goes to
            ' Myapplj\temp\zdc50数据表1.tuh. The temp folder must already exist, since FileOpen
            ' creates the file but not the folder.
            sjfilename = Module1.Myapplj + "\temp\zdc" & Ziduanshu & zhdlsh& & jlbmingc

            fd% = FreeFile()
            sjlulvchd% = 0
            zhdlsh& = 1
            ' FileOpen in Binary mode creates the file if it is missing, and LockReadWrite keeps
            ' other opens out until FileClose.
            FileOpen(fd%, sjfilename, OpenMode.Binary, OpenAccess.Write, OpenShare.LockReadWrite)

            '写入保存的数据
            nmbinars.Write(nms)
            sjlulvchd% += 4
            '第一行,版本号, 4字节

            '第二行:十二个字节 存牯数据库类型//体号,4字节, 第一字节0字节的二进制源码表示有效字符串长度, .NET的字符串不在 V.B等IDE内的字符相关函数不同, 其只存实际长度, V.B的字符串字节长度为 N_byte, 后面多一个0(即字符串的null),另需要一字节存长度, 4 bytes  标识符 + 1 自用字节

            zdnr$ = "tuhang"
            ' Unicode encoding uses two bytes per character, so the six-letter tag is exactly the
            ' 12 bytes that DKbiaomb reads back.
            zdtou3 = System.Text.Encoding.Unicode.GetBytes(zdnr$)

            nmbinars.Write(zdtou3)

            sjlulvchd% += 12
            ' The year fits in Int16, so year, month and day take 2 + 1 + 1 = 4 bytes.
            nw = Now.Year '显示数据: 2000-08-08  '4-2个字节 + 1个字节 + 1个字节
            ' The tag bytes are already written, so zdtou3 is reused to hold the month and day
            ' bytes.
            zdtou3(0) = Now.Month
            zdtou3(1) = Now.Day
            nmbinars.Write(nw)  '年
            nmbinars.Write(zdtou3(0))  '月
            nmbinars.Write(zdtou3(1))  '日
            sjlulvchd% = sjlulvchd% + 4

            ' The field count is written as Int32, and DKbiaomb reads it back into Ziduanshu.
            nmbinars.Write(zdtou.Length) '字段数
            sjlulvchd% = sjlulvchd% + 4


            '字段名
            I = 0
            For j% = 0 To zdtou.Length - 1
                ' The name is padded with twelve spaces and then cut or extended to 24 bytes,
                ' which is twelve UTF-16 characters. 识别码 becomes 3 characters plus 9 spaces, and a
                ' name longer than twelve characters loses its tail.
                zdtou3 = System.Text.Encoding.Unicode.GetBytes(zdtou(j%).ZDm & kongstr)

                ReDim Preserve zdtou3(24 - 1) ' 限定定长24字节
                nmbinars.Write(zdtou3)
                nmbinars.Write(zdtou(j%).ZDsx)
                nmbinars.Write(zdtou(j%).ZDc)
                I += zdtou(j%).ZDc  '进行累加 

                sjlulvchd% = sjlulvchd% + 32
            Next

            nmbinars.Write(I)  '数据累加字节长度, 不含表头.
            sjlulvchd% = sjlulvchd% + 4

            nmbinars.Write((24 + zdtou.Length * 32 + 4)) '标题长度.
            sjlulvchd% = sjlulvchd% + 4

            I = 0 '可能要分配.
            nmbinars.Write(I)  '文件版本序号
            sjlulvchd% = sjlulvchd% + 4

            I = 38438 '*************文件格式标识 hex 9666; _  十六进制数96,66
            nmbinars.Write(I)
            sjlulvchd% = sjlulvchd% + 4


            '要把内存上的流保存成数组
            nmstream.Seek(0, IO.SeekOrigin.Begin)
            '读取流第二次失败，故先赋0. Now nmstream.Length为4096
            ReDim zdtou3(sjlulvchd% - 1)
            ' Read copies exactly the bytes that were counted from the start of the stream. With 3
            ' fields that is 24 + 3 × 32 + 16 = 136, so none of the stream's spare capacity
            ' reaches the file.
            nmstream.Read(zdtou3, 0, zdtou3.Length)

            '然后从流读取到数组时，它便会一直往下读，一直到4096，当碰到一个0值时，它会返回。所以一般读的话就只得到1个0了。所以，要为stream流再赋0，使它置回0，然后再读，即可读全部值了。

            FilePut(fd%, zdtou3, -1, False)    '显示数据:2000-08-08

            FileClose(fd%)

        Catch ex As Exception
            ' The Catch closes the file number and reports the failure, so a half-written temp
            ' file can remain on disk.
            FileClose(fd%)
            MsgBox("未成功保存,可能长字段未设置")
        End Try

    End Sub
    Friend Sub Opendbf_wtw(ByVal dbfluj$, ByVal nns%)

    End Sub

    ''' <summary>
    ''' Writes the same layout as Bcbiaomb, with the date taken at this call, to the path chosen in
    ''' the save dialog. It is the only writer that reports success.
    ''' </summary>
    Private Sub Bcbiaocsk()
        '表头内容
        Dim fd%, zdnr$
        Dim nw As Int16
        Dim nmstream As New IO.MemoryStream(4096)
        Dim nmbinars As New IO.BinaryWriter(nmstream)
        Dim zdtou3() As Byte, I%
        Dim nms As Int32 = 101 '版本号4字节
        Dim kongstr$ = "            "

        '对话框保存到指定目录.
        Dim sjlulvchd%
        '打开现有用户文件
        Try
            sjfilename = TextBox1.Text + ".tuh"
            With SaveFileDialog1
                .Title = "保存设计数据表"
                .Filter = "设计数据表|*.tuh"
                ' jlbmingc is set by Bcbiaomb before its Try, and 保存 runs Bcbiaomb first, so it
                ' holds the table name plus .tuh.
                .FileName = jlbmingc
                ' A cancelled dialog returns before any file is opened, so only the temp copy
                ' exists.
                If .ShowDialog() <> DialogResult.OK Then Exit Sub
            End With
            ' The dialog's path replaces the default set above, so sjfilename ends up holding the
            ' file just written.
            sjfilename = SaveFileDialog1.FileName
            fd% = FreeFile()
            sjlulvchd% = 0
            FileOpen(fd%, sjfilename, OpenMode.Binary, OpenAccess.Write, OpenShare.LockReadWrite)
            nmstream.Seek(0, IO.SeekOrigin.Begin)
            '写入保存的数据， 行 
            nmbinars.Write(nms)
            sjlulvchd% += 4
            '第二行:十二个字节 存牯数据库类型//体号,4字节, 第一字节0字节的二进制源码表示有效字符串长度, .NET的字符串不在 V.B等IDE内的字符相关函数不同, 其只存实际长度, V.B的字符串字节长度为 N_byte, 后面多一个0(即字符串的null),另需要一字节存长度, 4 bytes  标识符 + 1 自用字节

            zdnr$ = "tuhang"
            zdtou3 = System.Text.Encoding.Unicode.GetBytes(zdnr$)

            nmbinars.Write(zdtou3)

            sjlulvchd% += 12
            nw = Now.Year '显示数据: 2000-08-08  '4-2个字节 + 1个字节 + 1个字节
            zdtou3(0) = Now.Month
            zdtou3(1) = Now.Day

            nmbinars.Write(nw)  '年
            nmbinars.Write(zdtou3(0))  '月
            nmbinars.Write(zdtou3(1))  '日

            sjlulvchd% = sjlulvchd% + 4

            nmbinars.Write(zdtou.Length) '字段数
            sjlulvchd% = sjlulvchd% + 4


            '字段名
            I% = 0
            For j% = 0 To zdtou.Length - 1
                zdtou3 = System.Text.Encoding.Unicode.GetBytes(zdtou(j%).ZDm & kongstr)

                ReDim Preserve zdtou3(24 - 1)

                nmbinars.Write(zdtou3)
                nmbinars.Write(zdtou(j%).ZDsx)
                nmbinars.Write(zdtou(j%).ZDc)
                I% += zdtou(j%).ZDc  '进行累加
                sjlulvchd% = sjlulvchd% + 32
            Next

            nmbinars.Write(I%)  '可以累加取得数据字节长度, 不含表头.
            sjlulvchd% = sjlulvchd% + 4
            ' The 24 covers the version, the 12-byte tag, the date and the field count, and the 4
            ' the sum of lengths. With 3 fields this writes 24 + 96 + 4 = 124.
            nmbinars.Write((24 + zdtou.Length * 32 + 4)) '标题长度.
            sjlulvchd% = sjlulvchd% + 4
            I% = 0
            nmbinars.Write(I%)  '文件版本序号
            sjlulvchd% = sjlulvchd% + 4

            I% = 38438 '*************文件格式标识 hex 9666; _  十六进制数96,66
            nmbinars.Write(I%)
            sjlulvchd% = sjlulvchd% + 4

            '要把内存上的流保存成数组
            nmstream.Seek(0, IO.SeekOrigin.Begin)
            '然后从流读取到数组时，它便会一直往下读，一直到4096，当碰到一个0值时，它会返回。所以一般读的话就只得到1个0了。所以，要为stream流再赋0，使它置回0，然后再读，即可读全部值了。

            ReDim zdtou3(sjlulvchd% - 1)
            nmstream.Read(zdtou3, 0, zdtou3.Length)
            FilePut(fd%, zdtou3, -1, False)

            FileClose(fd%)  '显示数据:2000-08-08

            MsgBox("成功保存")
        Catch ex As Exception
            FileClose(fd%)
            MsgBox("未成功保存,可能长字段太多")
        End Try

    End Sub
    '-------------------------------------
    Private Sub DKbiaomb()
        ' Reads the whole chosen file into memory and parses it in the order Bcbiaomb writes it.
        ' It then replaces zdtou and Ziduanshu, drops the old rows and builds one row per field
        ' from index 2.
        Dim nfilename$
        '打开指定目录图体号名.TUH文件
        Dim nmstream As New IO.MemoryStream(2 * 66)
        Dim nmbinars As New IO.BinaryReader(nmstream)
        Dim uxmAndUh$ = "                        "
        Dim sjlulvchd%
        Dim nyue As Int32, nr As Int32
        Dim ry As Byte, rm As Byte, fd%
        Dim nw As Int16, nvb() As Byte, zdnr$
        Try
            With OpenFileDialog1
                .Title = "打开数据表摸板"
                .Filter = "表摸板|*.tuh"
                .FileName = Module1.Myapplj + "\摸板\数据表1.csk"
                If .ShowDialog() <> DialogResult.OK Then Exit Sub
            End With
            nfilename = OpenFileDialog1.FileName
            ' The file name without extension becomes the table name, so a later save proposes the
            ' same name.
            uxmAndUh = IO.Path.GetFileNameWithoutExtension(nfilename)
            TextBox1.Text = uxmAndUh
            fd% = FreeFile()
            FileOpen(fd%, nfilename, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite)
            ' For an empty file the buffer has zero length, the first ReadInt32 throws, and the
            ' Catch shows the retry message.
            sjlulvchd% = LOF(fd%)
            ReDim nvb(sjlulvchd% - 1)
            FileGet(fd%, nvb)

            nmstream = New System.IO.MemoryStream(nvb)
            nmbinars = New System.IO.BinaryReader(nmstream)
            '读入保存的数据，
            sjlulvchd% = nmbinars.ReadInt32  '版本号4字节

            '第二行:十二个字节 存牯数据库类型//体号,4字节, 第一字节0字节的二进制源码表示有效字符串长度, .NET的字符串不在 V.B等IDE内的字符相关函数不同, 其只存实际长度, V.B的字符串字节长度为 N_byte, 后面多一个0(即字符串的null),另需要一字节存长度, 4 bytes  标识符 + 1 自用字节

            nvb = nmbinars.ReadBytes(12) '读取指定字节
            zdnr$ = System.Text.Encoding.Unicode.GetString(nvb)
            ' A wrong tag closes the file and returns before zdtou, Ziduanshu or the rows are
            ' touched.
            If zdnr$.Trim = "tuhang" Then Else FileClose(fd%) : Exit Sub

            '行
            nw = nmbinars.ReadInt16 '显示数据: 2000-08-08  '4-2个字节 + 1个字节 + 1个字节

            ry = nmbinars.ReadByte
            rm = nmbinars.ReadByte

            ' The count is taken as is. A count above 52 is caught only inside the rebuild loop,
            ' after zdtou holds every field and the old rows are gone, and a count below 3 builds
            ' no rows.
            Ziduanshu = nmbinars.ReadInt32 '读字段数


            '读字段名
            ReDim Module1.zdtou(Ziduanshu - 1)
            For j% = 0 To Ziduanshu - 1
                nvb = nmbinars.ReadBytes(24)  '字段名
                ' The name comes back with its padding spaces. They stay in zdtou and in the text
                ' box until jlZDm trims them on save.
                Module1.zdtou(j%).ZDm = System.Text.Encoding.Unicode.GetString(nvb)
                Module1.zdtou(j%).ZDsx = nmbinars.ReadInt32  '字段属性
                Module1.zdtou(j%).ZDc = nmbinars.ReadInt32  '字段长度

            Next
            FileClose(fd%)

            ' The rows of the table shown before come off the form, and no row stays selected.
            For j% = 2 To 51
                Me.Controls.Remove(textBox1i(j%))
                Me.Controls.Remove(Combo1i(j%))
                Me.Controls.Remove(textBox1j(j%))
            Next
            xuanzshu = 0
            ' Each row is laid out as the add command does, but it is filled from zdtou instead of
            ' with placeholders.
            For j% = 2 To Ziduanshu - 1 '以上把TUH的字段类型读回--------------------------------------

                '把每一个滚动ZDm字段名一个运行时增加文本框, 取名
                If Ziduanshu > 52 Then
                    MsgBox("已满,请另增加表.")
                    Exit Sub
                End If
                If j% >= 26 Then
                    textBox1i(j%) = New TextBox
                    Combo1i(j%) = New ComboBox
                    textBox1j(j%) = New TextBox
                    nyue = TextBox5.Left + 500
                    nr = TextBox5.Top + (j% - 26) * 21
                    textBox1i(j%).Location = New Point(nyue, nr)
                    textBox1i(j%).Name = "tbi" & j%.ToString
                    textBox1i(j%).Text = Module1.zdtou(j%).ZDm
                    textBox1i(j%).Size = New Size(TextBox5.Width, TextBox5.Height)
                    textBox1i(j%).TabIndex = 1

                    nyue = ComboBox2.Left + 500
                    Combo1i(j%).AutoSize = True
                    Combo1i(j%).Location = New Point(nyue, nr)
                    Combo1i(j%).Name = "cbi" & j%.ToString
                    Combo1i(j%).Size = New Size(ComboBox2.Width, ComboBox2.Height)
                    ' In this column the combo's TabIndex is the stored type index, while the
                    ' first column uses 2.
                    Combo1i(j%).TabIndex = Module1.zdtou(j%).ZDsx
                    nyue = TextBox4.Left + 500
                    textBox1j(j%).Location = New Point(nyue, nr)
                    textBox1j(j%).Name = "tbj" & j%.ToString
                    textBox1j(j%).Text = Module1.zdtou(j%).ZDc.ToString
                    textBox1j(j%).Size = New Size(TextBox4.Width, TextBox4.Height)
                    textBox1j(j%).TabIndex = 3
                    ' Each combo gets ComboBox1's first twelve items, so ComboBox1 must hold at
                    ' least twelve or Items throws.
                    For j2% = 0 To 11
                        zdnr$ = ComboBox1.Items(j2%).ToString
                        Combo1i(j%).Items.Add(zdnr$)
                        '在程序运行时, 加入下拉列表于句柄所代表的组合框!
                    Next
                    ' The type index picks the text from ComboBox2's items; an index of −1 or
                    ' beyond that list throws into the Catch.
                    Combo1i(j%).Text = ComboBox2.Items(Module1.zdtou(j%).ZDsx).ToString
                    Me.Controls.Add(textBox1i(j%))
                    Me.Controls.Add(Combo1i(j%))
                    Me.Controls.Add(textBox1j(j%))
                    AddHandler textBox1i(j%).Click, AddressOf textBox1ij_Click
                    AddHandler textBox1j(j%).Click, AddressOf textBox1ij_Click
                    AddHandler Combo1i(j%).Click, AddressOf textBox1ij_Click
                    ' Handlers are attached after the texts are set, so filling the row does not
                    ' run the type-to-length lookup, which would replace the loaded length.
                    AddHandler Combo1i(j%).TextChanged, AddressOf textBox1ij_TextChanged
                Else
                    textBox1i(j%) = New TextBox
                    Combo1i(j%) = New ComboBox
                    textBox1j(j%) = New TextBox
                    nyue = TextBox5.Left
                    nr = TextBox5.Top + j% * 21
                    If nr + 50 > Me.Height Then Me.Height = nr + 50
                    textBox1i(j%).Location = New Point(nyue, nr)
                    textBox1i(j%).Name = "tbi" & j%.ToString
                    textBox1i(j%).Text = Module1.zdtou(j%).ZDm
                    textBox1i(j%).Size = New Size(TextBox5.Width, TextBox5.Height)
                    textBox1i(j%).TabIndex = 1

                    nyue = ComboBox2.Left
                    Combo1i(j%).AutoSize = True
                    Combo1i(j%).Location = New Point(nyue, nr)
                    Combo1i(j%).Name = "cbi" & j%.ToString
                    Combo1i(j%).Size = New Size(ComboBox2.Width, ComboBox2.Height)
                    Combo1i(j%).TabIndex = 2
                    nyue = TextBox4.Left
                    textBox1j(j%).Location = New Point(nyue, nr)
                    textBox1j(j%).Name = "tbj" & j%.ToString
                    textBox1j(j%).Text = Module1.zdtou(j%).ZDc.ToString
                    textBox1j(j%).Size = New Size(TextBox4.Width, TextBox4.Height)
                    textBox1j(j%).TabIndex = 3
                    For j2% = 0 To 11
                        zdnr$ = ComboBox1.Items(j2%).ToString
                        Combo1i(j%).Items.Add(zdnr$)
                        '在程序运行时, 加入下拉列表于句柄所代表的组合框!
                    Next
                    Combo1i(j%).Text = ComboBox2.Items(Module1.zdtou(j%).ZDsx).ToString
                    Me.Controls.Add(textBox1i(j%))
                    Me.Controls.Add(Combo1i(j%))
                    Me.Controls.Add(textBox1j(j%))
                    AddHandler textBox1i(j%).Click, AddressOf textBox1ij_Click
                    AddHandler textBox1j(j%).Click, AddressOf textBox1ij_Click
                    AddHandler Combo1i(j%).Click, AddressOf textBox1ij_Click
                    AddHandler Combo1i(j%).TextChanged, AddressOf textBox1ij_TextChanged

                End If


            Next

            FileClose(fd%)

        Catch ex As Exception
            MsgBox("打开未成功,重试!")
            FileClose(fd%)

        End Try
    End Sub
    Private Sub 增加字段ToolStripMenuItem_Click(ByVal sender As System.Object,
            ByVal e As System.EventArgs) Handles 增加字段ToolStripMenuItem.Click
        ' Ziduanshu is raised first, and the new row's index is the new count minus one.
        Ziduanshu += 1
        ' Rows 0 and 1 are the fixed id and 识别码 rows, so the first added field is index 2: after
        ' Load, 1 + 1 is raised to 3. The check lets j reach 51, the top index of the control
        ' arrays, and keeps the count at 52 when the table is full.
        If Ziduanshu < 3 Then
            Ziduanshu = 3
        ElseIf Ziduanshu > 52 Then
            Ziduanshu = 52
            MsgBox("已满,请另增加表.")
            Exit Sub
        End If

        ' Preserve keeps the earlier records; the new slot stays blank until jlZDm reads the row's
        ' controls.
        ReDim Preserve Module1.zdtou(Ziduanshu - 1)
        Dim nyue%
        Dim ry%, nr$
        '把每一个滚动ZDm字段名一个运行时增加文本框, 取名
        Dim j% = Ziduanshu - 1
        ' Rows 2 to 25 go in the first column at TextBox5.Top + j × 21, and the form grows to fit
        ' them. Rows 26 to 51 start over in a second column 500 pixels to the right. Row 10 sits
        ' at Top + 210, and row 30 at Top + 84 in the second column.
        If j% >= 26 Then
            textBox1i(j%) = New TextBox
            Combo1i(j%) = New ComboBox
            textBox1j(j%) = New TextBox
            nyue = TextBox5.Left + 500
            ry = TextBox5.Top + (j% - 26) * 21
            textBox1i(j%).Location = New Point(nyue, ry)
            textBox1i(j%).Name = "tbi" & j%.ToString
            ' The placeholder length is not a number, so jlZDm fails until the user enters one or
            ' picks a type that fills it in.
            textBox1i(j%).Text = "字段名称"
            textBox1i(j%).Size = New Size(TextBox5.Width, TextBox5.Height)
            textBox1i(j%).TabIndex = 1

            nyue = ComboBox2.Left + 500
            Combo1i(j%).AutoSize = True
            Combo1i(j%).Location = New Point(nyue, ry)
            Combo1i(j%).Name = "cbi" & j%.ToString
            Combo1i(j%).Size = New Size(ComboBox2.Width, ComboBox2.Height)
            Combo1i(j%).TabIndex = 2

            nyue = TextBox4.Left + 500
            textBox1j(j%).Location = New Point(nyue, ry)
            textBox1j(j%).Name = "tbj" & j%.ToString
            textBox1j(j%).Text = "字段长度"
            textBox1j(j%).Size = New Size(TextBox4.Width, TextBox4.Height)
            textBox1j(j%).TabIndex = 3
            For j2% = 0 To 11
                nr = ComboBox1.Items(j2%).ToString
                Combo1i(j%).Items.Add(nr)
                '在程序运行时, 加入下拉列表于句柄所代表的组合框!
            Next
            ' The default type is set before the TextChanged handler is attached, so the
            ' placeholder length stays until the user changes the type.
            Combo1i(j%).Text = "字符串"
            Me.Controls.Add(textBox1i(j%))
            Me.Controls.Add(Combo1i(j%))
            Me.Controls.Add(textBox1j(j%))
            AddHandler textBox1i(j%).Click, AddressOf textBox1ij_Click
            AddHandler textBox1j(j%).Click, AddressOf textBox1ij_Click
            AddHandler Combo1i(j%).Click, AddressOf textBox1ij_Click
            AddHandler Combo1i(j%).TextChanged, AddressOf textBox1ij_TextChanged
        Else
            textBox1i(j%) = New TextBox
            Combo1i(j%) = New ComboBox
            textBox1j(j%) = New TextBox
            nyue = TextBox5.Left
            ry = TextBox5.Top + j% * 21
            If ry + 50 > Me.Height Then Me.Height = ry + 50
            textBox1i(j%).Location = New Point(nyue, ry)
            textBox1i(j%).Name = "tbi" & j%.ToString
            textBox1i(j%).Text = "字段名称"
            textBox1i(j%).Size = New Size(TextBox5.Width, TextBox5.Height)
            textBox1i(j%).TabIndex = 1

            nyue = ComboBox2.Left
            Combo1i(j%).AutoSize = True
            Combo1i(j%).Location = New Point(nyue, ry)
            Combo1i(j%).Name = "cbi" & j%.ToString
            Combo1i(j%).Size = New Size(ComboBox2.Width, ComboBox2.Height)
            Combo1i(j%).TabIndex = 2
            nyue = TextBox4.Left
            textBox1j(j%).Location = New Point(nyue, ry)
            textBox1j(j%).Name = "tbj" & j%.ToString
            textBox1j(j%).Text = "字段长度"
            textBox1j(j%).Size = New Size(TextBox4.Width, TextBox4.Height)
            textBox1j(j%).TabIndex = 3
            For j2% = 0 To 11
                nr = ComboBox1.Items(j2%).ToString
                Combo1i(j%).Items.Add(nr)
                '在程序运行时, 加入下拉列表于句柄所代表的组合框!
            Next
            Combo1i(j%).Text = "字符串"
            Me.Controls.Add(textBox1i(j%))
            Me.Controls.Add(Combo1i(j%))
            Me.Controls.Add(textBox1j(j%))
            AddHandler textBox1i(j%).Click, AddressOf textBox1ij_Click
            AddHandler textBox1j(j%).Click, AddressOf textBox1ij_Click
            AddHandler Combo1i(j%).Click, AddressOf textBox1ij_Click
            AddHandler Combo1i(j%).TextChanged, AddressOf textBox1ij_TextChanged
        End If
    End Sub

    Private Sub TextBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.Click
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles TextBox2.TextChanged

    End Sub



    Private Sub TextBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.Click

    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles TextBox5.TextChanged

    End Sub

    ''' <summary>
    ''' Fires for any combo wired to it. The sender's late-bound Name finds the row, and the
    ''' selected type then sets that row's default length and whether it can be edited.
    ''' </summary>
    Private Sub textBox1ij_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textBox1ij.TextChanged
        '录入字段属性与长度关联起来.
        Dim nm$ = sender.name.ToString
        For i% = 0 To 51
            If nm$ = "cbi" & i%.ToString Then
                ' Only cbi controls change xuanzshu; any other sender leaves the previous row
                ' selected.
                xuanzshu = i%
                Exit For
            End If
        Next
        '选中状态时能改变字段名称

        Select Case Combo1i(xuanzshu).SelectedIndex
            Case 0
                textBox1j(xuanzshu).Text = "1"
                textBox1j(xuanzshu).Enabled() = False
            Case 1
                textBox1j(xuanzshu).Text = "2"
                textBox1j(xuanzshu).Enabled() = False
            Case 2
                textBox1j(xuanzshu).Text = "4"
                textBox1j(xuanzshu).Enabled() = False
            Case 3
                textBox1j(xuanzshu).Text = "8"
                textBox1j(xuanzshu).Enabled() = False
            Case 4
                textBox1j(xuanzshu).Text = "4"
                textBox1j(xuanzshu).Enabled() = False
            Case 5
                textBox1j(xuanzshu).Text = "8"
                textBox1j(xuanzshu).Enabled() = False
            Case 6
                textBox1j(xuanzshu).Text = "8"
                textBox1j(xuanzshu).Enabled() = True
            Case 7
                textBox1j(xuanzshu).Text = "8"
                textBox1j(xuanzshu).Enabled() = True
            Case 8
                textBox1j(xuanzshu).Text = "1"
                textBox1j(xuanzshu).Enabled() = False
            Case 9
                textBox1j(xuanzshu).Text = "4"
                textBox1j(xuanzshu).Enabled = True
            Case 10
                textBox1j(xuanzshu).Text = "8"
                textBox1j(xuanzshu).Enabled() = False
            Case 11
                textBox1j(xuanzshu).Text = "16"
                textBox1j(xuanzshu).Enabled() = True
            Case 12
                textBox1j(xuanzshu).Text = "8"
                textBox1j(xuanzshu).Enabled() = True
        End Select
    End Sub

    ''' <summary>
    ''' Sets the selected row from the clicked control's name, such as tbj7 giving 7. The match is
    ''' exact equality, so tbi1 never matches tbi12, and a control with no matching name leaves the
    ''' selection unchanged.
    ''' </summary>
    Private Sub textBox1ij_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles textBox1ij.Click
        Try
            Dim nm$ = sender.name.ToString
            Dim j% 'Id识别符
            For j% = 0 To 51
                If nm$ = "tbi" & j%.ToString Or nm$ = "tbj" & j%.ToString Or nm$ = "cbi" & j%.ToString Then
                    xuanzshu = j%
                    Exit Sub
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The application path has to be stored before save or open runs, because the temp file path
    ''' and the open dialog's default name are both built from Module1.Myapplj.
    ''' </summary>
    Public Sub New(ByVal applj As String)
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        '在 InitializeComponent() 调用之后添加任何初始化。

        passdz(applj)
    End Sub
    Private Sub passdz(ByVal applj As String)
        Try
            Module1.Myapplj = applj

        Catch ex As Exception

        End Try
    End Sub
End Class
