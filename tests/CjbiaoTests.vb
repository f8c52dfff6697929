''' <summary>
''' Drives the table-design window through Window, which clicks menu items and answers the file
''' dialogs and message boxes they open, then checks the rows, field count, preview and saved files
''' that result. Each test except the first opens its own window over a fresh folder and disposes it
''' afterwards. Row j is reached through the controls named tbi j, cbi j and tbj j, holding name,
''' type index and length. Added rows start at 2, and the fixed Id and 识别码 fields come before them
''' in both the preview and the saved header.
''' </summary>
Public Class CjbiaoTests

    <Fact>
    Sub SubMainOpensTheMainWindow()
        Dim seen As New List(Of String)
        ' Main does not return while its window is open, so a timer started beforehand reads the
        ' window from inside that loop and then closes it, which lets Main return.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   t.Stop()
                                   Dim w = Module1.Mecjbiao
                                   seen.AddRange({w.Text, w.TextBox1.Text, w.TextBox2.Text, w.TextBox5.Text, CStr(w.Visible)})
                                   Assert.NotNull(w.Icon)
                                   w.Close()
                               End Sub
            t.Start()
            Module1.Main()
        End Using
        ' A fresh window carries the title, the table name 数据表1 and the defaults ID and 识别码 in
        ' TextBox2 and TextBox5.
        Assert.Equal({"数据表设计", "数据表1", "ID", "识别码", "True"}, seen)
        Assert.Equal(Application.StartupPath, Module1.Myapplj)
    End Sub

    <Fact>
    Sub ExitClosesTheWindow()
        Using w As New Window
            w.Form.退出ToolStripMenuItem.PerformClick()
            ' Exit disposes the form rather than only hiding it.
            Assert.True(w.Form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Sub AddFieldPlacesTheRowsAndStopsAt52()
        Using w As New Window
            Dim add = w.Form.增加字段ToolStripMenuItem
            add.PerformClick()
            ' The first added row, row 2, sits 42 pixels below TextBox5 and lines up with its left
            ' edge.
            Assert.Equal(New Point(w.Form.TextBox5.Left, w.Form.TextBox5.Top + 42), w.Row(2)(0).Location)
            ' A new row starts with the default name, no type chosen (-1) and the placeholder text
            ' in its length box.
            Assert.Equal("字段名称|-1|字段长度", w.Shown(2))
            For j = 3 To 51
                add.PerformClick()
            Next
            ' Row 26 starts a second column, 500 pixels to the right of TextBox5 and level with
            ' its top.
            Assert.Equal(New Point(w.Form.TextBox5.Left + 500, w.Form.TextBox5.Top), w.Row(26)(0).Location)
            add.PerformClick()
            ' After rows 2 to 51 exist, one more add only shows the full message and leaves
            ' Ziduanshu at 52.
            Assert.Equal({"已满,请另增加表."}, w.Said)
            Assert.Equal(52, w.Form.Ziduanshu)
            For j = 2 To 51
                w.SetRow(j, "f" & j, 2)
            Next
            w.FileName = Path.Combine(w.Folder, "满.tuh")
            w.Form.保存ToolStripMenuItem.PerformClick()
            Assert.Equal("成功保存", w.Said.Last)
        End Using
    End Sub

    <Fact>
    Sub ChoosingATypeSetsItsDefaultLength()
        Using w As New Window
            w.Form.增加字段ToolStripMenuItem.PerformClick()
            w.SetRow(2, "f2", 2)
            ' Type 2 forces length 4 and locks the box, while type 6 gives a default of 8 that
            ' stays editable.
            Assert.Equal("4", w.Row(2)(2).Text)
            Assert.False(w.Row(2)(2).Enabled)
            w.SetRow(2, "f2", 6)
            Assert.Equal("8", w.Row(2)(2).Text)
            Assert.True(w.Row(2)(2).Enabled)
        End Using
    End Sub

    ''' <summary>Rows 2–5 named f2–f5, of type string(字符串), with lengths 12–15.</summary>
    Private Shared Function FourRows() As Window
        Dim w As New Window
        For j = 2 To 5
            w.Form.增加字段ToolStripMenuItem.PerformClick()
            w.SetRow(j, "f" & j, 6, CStr(10 + j))
        Next
        Return w
    End Function

    <Fact>
    Sub InsertFieldMovesTheRowsDown()
        Using w = FourRows()
            w.Click(w.Row(3)(0))
            w.Form.插入字段ToolStripMenuItem.PerformClick()
            Assert.Equal(7, w.Form.Ziduanshu)
            ' Inserting at the selected row 3 copies its contents into a new row and shifts every
            ' later row down by one, so f3 appears twice.
            Assert.Equal({"f2|6|12", "f3|6|13", "f3|6|13", "f4|6|14", "f5|6|15"}, Enumerable.Range(2, 5).Select(AddressOf w.Shown))
            ' Focus stays on the selected row's name box.
            Assert.Same(w.Row(3)(0), w.Form.ActiveControl)
        End Using
        Using w As New Window
            w.Form.增加字段ToolStripMenuItem.PerformClick()
            ' With no row selected, insert does nothing: the count stays 3 and no row-3 controls
            ' appear.
            w.Form.插入字段ToolStripMenuItem.PerformClick()
            Assert.Equal(3, w.Form.Ziduanshu)
            Assert.Null(w.Form.Controls("tbi3"))
        End Using
    End Sub

    <Fact>
    Sub DeleteFieldMovesTheRowsUpAndTakesTheLastRowOff()
        Using w = FourRows()
            w.Click(w.Row(2)(1))
            w.Form.删除字段ToolStripMenuItem.PerformClick()
            Assert.Equal(5, w.Form.Ziduanshu)
            Assert.Equal({"f3|6|13", "f4|6|14", "f5|6|15"}, Enumerable.Range(2, 3).Select(AddressOf w.Shown))
            ' The last row's controls are removed from the form, so Row(5) finds none of them.
            Assert.Equal({Nothing, Nothing, Nothing}, w.Row(5))
            ' Once the last row is deleted, the row above it is the one selected.
            w.Click(w.Row(4)(0))
            w.Form.删除字段ToolStripMenuItem.PerformClick()
            w.Form.插入字段ToolStripMenuItem.PerformClick()
            Assert.Equal({"f3|6|13", "f4|6|14", "f4|6|14"}, Enumerable.Range(2, 3).Select(AddressOf w.Shown))
        End Using
        Using w As New Window
            w.Form.增加字段ToolStripMenuItem.PerformClick()
            w.Form.删除字段ToolStripMenuItem.PerformClick()
            ' Delete with no row selected leaves the count and row 2 unchanged.
            Assert.Equal(3, w.Form.Ziduanshu)
            Assert.NotNull(w.Form.Controls("tbi2"))
        End Using
    End Sub

    Private Shared Function Lines(ByVal xs As csk属性) As IEnumerable(Of String)
        Return xs.ListView1.Items.Cast(Of ListViewItem).Select(
            Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
    End Function

    <Fact>
    Sub PreviewShowsTheTableBeingDesigned()
        Using w As New Window
            w.Form.增加字段ToolStripMenuItem.PerformClick()
            w.Form.增加字段ToolStripMenuItem.PerformClick()
            w.SetRow(2, "名称", 6, "20")
            w.SetRow(3, "数量", 2)
            w.Form.TextBox1.Text = "货品"
            w.Form.预览ToolStripMenuItem.PerformClick()
            ' The preview opens a new csk属性 each time, so the newest open one is the one checked.
            Dim xs = Application.OpenForms.OfType(Of csk属性).Last
            Assert.Equal("货品", xs.Label1.Text)
            ' Type indexes show as their combo text, and the fixed rows come first with lengths 4
            ' and 24.
            Assert.Equal({"Id|Integer(四字节)|4", "识别码|string(字符串)|24", "名称|string(字符串)|20", "数量|Integer(四字节)|4"}, Lines(xs))
            ' A new row left unset stops jlZDm: it shows with no type, and nothing after it.
            w.Form.增加字段ToolStripMenuItem.PerformClick()
            w.Form.增加字段ToolStripMenuItem.PerformClick()
            w.Form.预览ToolStripMenuItem.PerformClick()
            xs = Application.OpenForms.OfType(Of csk属性).Last
            Assert.Equal({"数量|Integer(四字节)|4", "字段名称||0"}, Lines(xs).Skip(3))
        End Using
    End Sub

    <Fact>
    Sub SaveWritesTheHeaderAndItsTempCopy()
        Using w As New Window
            w.Form.增加字段ToolStripMenuItem.PerformClick()
            w.SetRow(2, "f2", 6, "20")
            w.FileName = Path.Combine(w.Folder, "表.tuh")
            w.Form.保存ToolStripMenuItem.PerformClick()
            Assert.Equal({"成功保存"}, w.Said)
            Dim b = File.ReadAllBytes(w.FileName)
            Using r As New BinaryReader(New MemoryStream(b))
                ' The header is an Int32, a 12-byte UTF-16 tag, today's date as Int16 year, byte
                ' month and byte day, the field count, then 32 bytes per field: a 24-byte name
                ' padded to 12 characters, its type and its length.
                Assert.Equal(101, r.ReadInt32)
                Assert.Equal("tuhang", Text.Encoding.Unicode.GetString(r.ReadBytes(12)))
                Assert.Equal({CInt(Now.Year), Now.Month, Now.Day}, {r.ReadInt16, r.ReadByte, r.ReadByte})
                Assert.Equal(3, r.ReadInt32)
                For Each f In {("Id", 2, 4), ("识别码", 6, 24), ("f2", 6, 20)}
                    Assert.Equal(f.Item1.PadRight(12), Text.Encoding.Unicode.GetString(r.ReadBytes(24)))
                    Assert.Equal({f.Item2, f.Item3}, {r.ReadInt32, r.ReadInt32})
                Next
                ' Four Int32 values close the header, the second being 24 + 3*32 + 4 = 124, and
                ' nothing follows them.
                Assert.Equal({48, 24 + 3 * 32 + 4, 0, 38438}, {r.ReadInt32, r.ReadInt32, r.ReadInt32, r.ReadInt32})
                Assert.Equal(b.Length, r.BaseStream.Position)
            End Using
            ' The temp copy holds the same header.
            Assert.Equal(b, File.ReadAllBytes(Path.Combine(w.Folder, "temp", "zdc30数据表1.tuh")))
            ' A row whose length is not a number: nothing is written.
            w.Form.增加字段ToolStripMenuItem.PerformClick()
            w.FileName = Path.Combine(w.Folder, "二.tuh")
            w.Form.保存ToolStripMenuItem.PerformClick()
            Assert.Equal("未保存，可能有字段未设置", w.Said.Last)
            Assert.False(File.Exists(w.FileName))
            Assert.False(File.Exists(Path.Combine(w.Folder, "temp", "zdc40数据表1.tuh")))
        End Using
    End Sub

    <Fact>
    Sub OpenTemplateRebuildsASavedTableOf52Fields()
        Using w = FourRows()
            Dim small = Path.Combine(w.Folder, "小.tuh")
            w.FileName = small
            w.Form.保存ToolStripMenuItem.PerformClick()
            For j = 6 To 51
                w.Form.增加字段ToolStripMenuItem.PerformClick()
                ' Even rows get string type with length j, and odd rows get type 3 with its
                ' default length.
                If j Mod 2 = 0 Then w.SetRow(j, "f" & j, 6, CStr(j)) Else w.SetRow(j, "f" & j, 3)
            Next
            w.FileName = Path.Combine(w.Folder, "表2.tuh")
            w.Form.保存ToolStripMenuItem.PerformClick()
            ' Each row's location is included, so a reopened row must also land in the same place.
            Dim rowAt = Function(j As Integer) w.Shown(j) & w.Row(j)(0).Location.ToString
            Dim saved = Enumerable.Range(2, 50).Select(rowAt).ToList
            ' The four rows open in place of the 52: the rows past them go, and so does the selection.
            w.Click(w.Row(40)(0))
            w.FileName = small
            w.Form.打开模板ToolStripMenuItem.PerformClick()
            Assert.Equal(saved.Take(4), Enumerable.Range(2, 4).Select(rowAt))
            ' Opening the four-row file removes every row past row 5.
            Assert.Null(w.Form.Controls("tbi6"))
            ' Opening also clears the selection, so this delete does nothing and the count stays
            ' at 6, matching rows 2 to 5.
            w.Form.删除字段ToolStripMenuItem.PerformClick()
            Assert.Equal(6, w.Form.Ziduanshu)
            ' The 52 open in place of the four, each row once.
            w.FileName = Path.Combine(w.Folder, "表2.tuh")
            w.Form.打开模板ToolStripMenuItem.PerformClick()
            ' A successful open shows no message, so only the two saves spoke.
            Assert.Equal({"成功保存", "成功保存"}, w.Said)
            ' The table name is taken from the file name without its extension.
            Assert.Equal("表2", w.Form.TextBox1.Text)
            Assert.Equal(52, w.Form.Ziduanshu)
            Assert.Equal(saved, Enumerable.Range(2, 50).Select(rowAt))
            ' Reopening rebuilds each row once, with no duplicate controls left behind.
            Assert.All(Enumerable.Range(2, 50), Sub(j) Assert.Single(w.Form.Controls.Find("cbi" & j, False)))
        End Using
    End Sub

    <Fact>
    Sub OpenTemplateLoadsNothingFromAnotherFile()
        Using w As New Window
            ' Cancel leaves the table and its name as they were.
            w.Form.TextBox1.Text = "货品"
            ' Nothing makes Window press Cancel.
            w.FileName = Nothing
            w.Form.打开模板ToolStripMenuItem.PerformClick()
            Assert.Empty(w.Said)
            Assert.Equal("货品", w.Form.TextBox1.Text)
            Dim head = BitConverter.GetBytes(101).Concat(Text.Encoding.Unicode.GetBytes("tuhang")).Concat({7, 0, 1, 1, 5, 0, 0, 0})
            w.FileName = Path.Combine(w.Folder, "别.tuh")
            ' Zeroing byte 4, the first byte of the tag, makes the open load nothing and say
            ' nothing, even though 201 zero bytes follow.
            File.WriteAllBytes(w.FileName, head.Select(Function(x, i) If(i = 4, CByte(0), x)).Concat(New Byte(200) {}).ToArray)
            w.Form.打开模板ToolStripMenuItem.PerformClick()
            Assert.Empty(w.Said)
            Assert.Equal(1, w.Form.Ziduanshu)
            ' A file that holds the tag but ends before its fields.
            w.FileName = Path.Combine(w.Folder, "短.tuh")
            ' With the tag intact but no field records, the open reports failure and adds no rows.
            File.WriteAllBytes(w.FileName, head.ToArray)
            w.Form.打开模板ToolStripMenuItem.PerformClick()
            Assert.Equal({"打开未成功,重试!"}, w.Said)
            Assert.Null(w.Form.Controls("tbi2"))
        End Using
    End Sub

End Class
