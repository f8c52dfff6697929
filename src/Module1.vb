''' <summary>
''' Program entry point: Main builds a cjbiao from the startup folder and runs it through
''' Application.Run, alongside module-wide shared fields.
''' </summary>
Module Module1

    Structure BTJgou
        Dim ZDm As String
        Dim ZDsx As Integer
        Dim ZDc As Integer
    End Structure

    Friend Sjbiao, Myapplj As String
    Friend Mecjbiao As cjbiao
    Friend zdtou() As BTJgou

    Sub Main()
        Mecjbiao = New cjbiao(Application.StartupPath)
        Application.Run(Mecjbiao)
    End Sub

End Module
