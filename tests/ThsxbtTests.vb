''' <summary>
''' Checks that daoru locates the FNAME and ZJFHBM columns, that an indexed row is stored, and that
''' myclear empties the rows.
''' </summary>
Public Class ThsxbtTests

    <Fact>
    Sub DaoruFindsTheNameAndCodeColumnsAndMyclearDropsTheRows()
        Dim t As New Thsxbt(3, 2)
        t.daoru(New String() {"x", "FNAME", "ZJFHBM"})
        Assert.Equal(1, t.mcweiz)
        Assert.Equal(2, t.dmweiz)
        t.daoru(1, New Object() {"a", "b", "c"})
        Assert.Equal("b", t.data(1)(1))
        t.myclear()
        Assert.Equal(New Object() {Nothing}, t.data(1))
    End Sub

End Class
