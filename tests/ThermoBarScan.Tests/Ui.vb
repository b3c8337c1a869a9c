' Test helper: drives Form1 as a user would. It pumps the form's messages, clicks its controls
' and answers the dialogs the program opens, keeping their texts in Shown.
Public Module Ui
    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly answers As New Queue(Of String)
    Private ReadOnly answered As New HashSet(Of Form)
    Private WithEvents dialogTimer As Timer

    ''' <summary>Creates and shows the main form as the program's start does.</summary>
    Public Function Open() As Form1
        Shown.Clear()
        answers.Clear()
        ' Mono's file dialogs start in the desktop folder and refuse every file while it is missing.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Dim form As New Form1
        form.Show()
        dialogTimer = New Timer With {.Interval = 50, .Enabled = True}
        Application.DoEvents()
        Return form
    End Function

    Public Sub Close(ByVal form As Form1)
        dialogTimer.Dispose()
        form.Close()
        form.Dispose()
        Application.DoEvents()
    End Sub

    ''' <summary>Queues the answers to the next dialogs: a button's text, or for a file dialog the path to type in.</summary>
    Public Sub Answer(ByVal ParamArray texts() As String)
        For Each t In texts
            answers.Enqueue(t)
        Next
    End Sub

    ''' <summary>Pumps messages until the condition holds or the time runs out.</summary>
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal ms As Integer = 8000) As Boolean
        Dim watch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(10)
        Loop While watch.ElapsedMilliseconds < ms
        Return condition()
    End Function

    ''' <summary>Pumps messages for a while, for replies that should not come.</summary>
    Public Sub Pump(Optional ByVal ms As Integer = 300)
        WaitFor(Function() False, ms)
    End Sub

    ''' <summary>Brings the control's tab to the front and clicks it.</summary>
    Public Sub Click(ByVal button As Button)
        Dim page = button.Parent
        While page IsNot Nothing AndAlso TypeOf page IsNot TabPage
            page = page.Parent
        End While
        If page IsNot Nothing Then CType(page.Parent, TabControl).SelectedTab = CType(page, TabPage)
        Application.DoEvents()
        button.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Raises a protected event method, such as a grid's OnCellContentClick.</summary>
    Public Sub Raise(ByVal control As Control, ByVal method As String, ByVal args As EventArgs)
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance,
                                    Nothing, {args.GetType()}, Nothing).Invoke(control, {args})
    End Sub

    ''' <summary>Chooses a grid row as a click on its first cell does.</summary>
    Public Sub ClickCell(ByVal grid As DataGridView, ByVal row As Integer)
        grid.CurrentCell = grid(0, row)
        Raise(grid, "OnCellContentClick", New DataGridViewCellEventArgs(0, row))
        Application.DoEvents()
    End Sub

    Private Sub dialogTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles dialogTimer.Tick
        answered.RemoveWhere(Function(f) Not f.Visible)   ' Mono shows a file dialog's same window again
        For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible AndAlso answered.Add(f)).ToArray()
            Dim text = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Shown.Add(If(text Is Nothing, dialog.Text, CStr(text.GetValue(dialog))))
            Dim reply = If(answers.Count > 0, answers.Dequeue(), "OK")
            Dim controls = dialog.Controls.Cast(Of Control)()
            Dim nameBox = controls.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
            If nameBox IsNot Nothing AndAlso reply.Contains("/") Then
                nameBox.Text = reply
                reply = controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").Text
            End If
            Dim button = controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = reply)
            ' Posted, so that a dialog the answer itself opens is answered too.
            Dim target = dialog
            dialog.BeginInvoke(Sub() If button IsNot Nothing Then button.PerformClick() Else target.DialogResult = DialogResult.Cancel)
        Next
    End Sub
End Module
