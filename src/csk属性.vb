Public Class csk属性

    Private Sub csk属性_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '显示正在设计的数据表: 表名, 及 jlZDm 录到的每个字段的名称, 属性, 长度.
        Label1.Text = Module1.Sjbiao
        Dim nsx$
        For Each zd As Module1.BTJgou In Module1.zdtou
            ' jlZDm stops at the first row whose length is not a number; the rows after it have no name.
            If zd.ZDm Is Nothing Then Exit For
            ' ZDsx is -1 when no type was chosen.
            nsx = ""
            If zd.ZDsx >= 0 Then nsx = Module1.Mecjbiao.ComboBox1.Items(zd.ZDsx).ToString
            ListView1.Items.Add(New ListViewItem(New String() {zd.ZDm, nsx, zd.ZDc.ToString}))
        Next
    End Sub

End Class
