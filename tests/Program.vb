' Starts the program as its Sub Main does, on a thread of its own and with a subst table of its
' own, and works its window from that thread, as a user's clicks would.
Public Class Program
    Implements IDisposable

    Public ReadOnly Table As String = IO.Path.GetTempFileName
    Public ReadOnly Form As 盘符虚拟器.frmMain
    Private ReadOnly running As New Thread(Sub() 盘符虚拟器.My.MyApplication.Main(New String() {}))

    Public Sub New(ParamArray substitutions As String())
        Environment.SetEnvironmentVariable("SUBST_TABLE", Table)
        For Each folder In substitutions
            Subst(folder)
        Next
        running.SetApartmentState(ApartmentState.STA)
        running.Start()
        ' The watch starts at the end of frmMain_Load.
        Assert.True(WaitUntil(Function() Application.OpenForms.OfType(Of 盘符虚拟器.frmMain).Any(Function(f) f.bwDriveWatch.IsBusy)))
        Form = Application.OpenForms.OfType(Of 盘符虚拟器.frmMain).First(Function(f) f.bwDriveWatch.IsBusy)
    End Sub

    ' Runs stubs/cmd.exe as another program would: subst with the given arguments.
    Public Shared Function Subst(arguments As String) As String
        Dim p = Process.Start(New ProcessStartInfo("cmd.exe", "/c subst " & arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim output = p.StandardOutput.ReadToEnd
        p.WaitForExit()
        Return output.Trim
    End Function

    Public Shared Function WaitUntil(condition As Func(Of Boolean)) As Boolean
        Dim limit = Date.Now.AddSeconds(10)
        Do Until condition()
            If Date.Now > limit Then Return False
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    ' Runs the action on the window's thread and returns what it gives; fails if it does not end.
    Public Function Ui(Of T)(action As Func(Of T)) As T
        Dim result = Form.BeginInvoke(action)
        Assert.True(result.AsyncWaitHandle.WaitOne(10000), "the window did not come back (a message box?)")
        Return Form.EndInvoke(result)
    End Function

    Public Sub Ui(action As Action)
        Ui(Function()
               action()
               Return 0
           End Function)
    End Sub

    ' Clicks and returns the text of the modal window that the click opens, which is then closed
    ' by the given action (by default the message box's own button).
    Public Function Modal(click As Action, Optional closing As Action(Of Form) = Nothing) As String
        Dim clicked = Form.BeginInvoke(click)
        Dim box As Form = Nothing
        Assert.True(WaitUntil(Function()
                                  box = Ui(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible))
                                  Return box IsNot Nothing
                              End Function))
        Dim text = box.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(box)
        box.Invoke(If(closing, Sub(f) f.AcceptButton.PerformClick()), box)
        Assert.True(clicked.AsyncWaitHandle.WaitOne(10000))
        Return text
    End Function

    Public Function Letters() As String()
        Return Ui(Function() Form.cbDriverName.Items.Cast(Of String).ToArray)
    End Function

    Public Function Items() As String()
        Return Ui(Function() Form.lvDiskList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text).ToArray)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Form.IsDisposed Then Form.Invoke(Sub() Form.Close())
        Assert.True(running.Join(10000))
        IO.File.Delete(Table)
    End Sub
End Class
