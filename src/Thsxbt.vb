''' <summary>
''' Holds a column-wise table of xshu parameters. The constructor sizes the name, position and type
''' arrays and one data column per parameter, then the daoru overloads fill names, positions, types
''' or one row at a time, and myclear shrinks the columns. While names load, it records which column
''' holds the name field and which holds ZJFHBM.
''' </summary>
Public Class Thsxbt
    Friend name As String
    Friend xshu As Integer '  x parameter number
    Friend tshu As Integer '  t parameter number
    Private ceng As Integer ' layer
    Friend xmc() As String 'x Parameter Name 
    Private xweiz() As Integer '  x Parameter location
    Friend mcweiz As Integer '  Subroutine name parameter location
    Friend dmweiz As Integer '  Code Parameter Location
    Private xleix() As Char 'Parameter Type
    ''' <summary>
    ''' The outer array is fixed at 256 columns, and only the first xshu columns are sized by the
    ''' constructor.
    ''' </summary>
    Friend data(255)() As Object
    Public Sub New(ByVal xiangshu As Integer, ByVal tiaoshu As Integer)
        Dim i As Integer
        xshu = xiangshu
        tshu = tiaoshu
        ReDim xmc(xshu - 1)
        ReDim xweiz(xshu - 1)
        ReDim xleix(xshu - 1)
        For i = 0 To xshu - 1
            ' The ReDim upper bound is inclusive, so tiaoshu = 10 gives each column 11 slots, rows
            ' 0 to 10.
            ReDim data(i)(tiaoshu)
        Next
    End Sub
    Friend Sub daoru(ByVal xiangmc() As String)  '  Parameter Name
        Dim i As Integer
        ' Only mcweiz is reset here, and dmweiz keeps its earlier value; 0 stands for no match
        ' yet.
        mcweiz = 0
        For i = 0 To xiangmc.Length - 1
            xmc(i) = xiangmc(i)
            If mcweiz = 0 Then
                If xmc(i) = "TextString" OrElse xmc(i) = "FNAME" OrElse xmc(i) = "fname" Then _
                    mcweiz = i
            End If
            If dmweiz = 0 Then
                If xmc(i) = "ZJFHBM" Then _
                    dmweiz = i
            End If
        Next
    End Sub
    Friend Sub daoru(ByVal xiangweiz() As Integer)  '  Parameter Position
        Dim i As Integer
        For i = 0 To xiangweiz.Length - 1
            xweiz(i) = xiangweiz(i)
        Next
    End Sub
    Friend Sub daoru(ByVal xiangleix() As Char)  '  Parameter Type
        Dim i As Integer
        For i = 0 To xiangleix.Length - 1
            xleix(i) = xiangleix(i)
        Next
    End Sub
    Friend Sub daoru(ByVal ii As Integer, ByRef lsdata() As Object)   '  Import Data
        Dim i As Integer
        For i = 0 To lsdata.Length - 1
            ' Value i goes to column i at row ii, so ii must not exceed that column's upper bound.
            data(i)(ii) = lsdata(i)
        Next
    End Sub
    Friend Sub myclear()  '  Clear Data
        Dim i As Integer
        For i = 0 To xshu - 1
            ' This leaves each column with a single empty slot, row 0.
            ReDim data(i)(0)
        Next
    End Sub
End Class
