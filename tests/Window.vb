Imports System.Reflection

' The forms share Module1's globals and Mono's one message loop, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens a main window as the program does, works its rows as a user does, and answers the
''' file dialogs and message boxes that a menu item opens, from inside their modal loop
''' (shared/NOTES.md): a file dialog gets FileName and its Save or Open button, or its Cancel
''' button while FileName is Nothing, a message box has its text kept in Said and is closed.
''' </summary>
Friend Class Window
    Implements IDisposable

    Friend ReadOnly Form As cjbiao
    Friend ReadOnly Folder As String
    Friend ReadOnly Said As New List(Of String)
    Friend FileName As String
    Private WithEvents timer1 As New Timer With {.Interval = 50}

    Friend Sub New()
        Folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(Folder, "temp"))
        Form = New cjbiao(Folder)
        Module1.Mecjbiao = Form
        Form.Show()
        timer1.Start()
    End Sub

    Friend Function Row(ByVal j As Integer) As Control()
        Return {Form.Controls("tbi" & j), Form.Controls("cbi" & j), Form.Controls("tbj" & j)}
    End Function

    ''' <summary>Names a row and chooses its type, then types its length when one is given.</summary>
    Friend Sub SetRow(ByVal j As Integer, ByVal name As String, ByVal type As Integer, Optional ByVal length As String = Nothing)
        Form.Controls("tbi" & j).Text = name
        CType(Form.Controls("cbi" & j), ComboBox).SelectedIndex = type
        If length IsNot Nothing Then Form.Controls("tbj" & j).Text = length
    End Sub

    ''' <summary>The row as name|type|length.</summary>
    Friend Function Shown(ByVal j As Integer) As String
        Dim r = Row(j)
        Return r(0).Text.Trim & "|" & CType(r(1), ComboBox).SelectedIndex & "|" & r(2).Text
    End Function

    Friend Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Sub timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer1.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            Select Case f.GetType.Name
                Case "MessageBoxForm"
                    Said.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                    f.Close()
                Case "DialogForm"
                    Dim all = AllControls(f)
                    If FileName IsNot Nothing Then all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
                    all.OfType(Of Button).First(Function(b) If(FileName Is Nothing, b.Text = "Cancel", b.Text = "Save" OrElse b.Text = "Open")).PerformClick()
            End Select
        Next
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each k As Control In c.Controls
            all.Add(k)
            all.AddRange(AllControls(k))
        Next
        Return all
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        timer1.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        Form.Dispose()
        Directory.Delete(Folder, True)
    End Sub
End Class
