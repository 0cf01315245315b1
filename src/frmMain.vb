' Lets the user map folders to free drive letters with the subst command and remove those
' mappings, showing the current mappings in a list view. Every subst call goes through RunCommand,
' which runs cmd.exe hidden, waits for it, and reads the redirected output back from a temporary
' file. The combo box of free letters and the list of mappings are rebuilt from the system drive
' list and from subst output. A background worker polls the drive count and, on the window's
' thread, refreshes both when the count no longer matches the combo box. The combo box therefore
' doubles as the record of the last known drive count.
Imports System.Diagnostics
Public Class frmMain
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '载入时操作：列出可使用的盘符（AtoZ）
        CouldUseName()
        '载入时操作：列出已创建的虚拟磁盘列表
        initVMDir()
        Control.CheckForIllegalCrossThreadCalls = False '***一单向多线访问窗体控件
        ' Started last, so the worker's first comparison sees the combo box already filled.
        bwDriveWatch.RunWorkerAsync()
    End Sub

    '显示可用盘符(列出'A'to'Z')
    Private Sub CouldUseName()
        cbDriverName.Items.Clear()
        For i As Integer = Asc("A") To Asc("Z")
            cbDriverName.Items.Add(Chr(i) + ":")
        Next
        For i As Integer = 0 To My.Computer.FileSystem.Drives.Count - 1
            ' Drive names look like "C:\"; Remove(2, 1) drops the backslash so "C:" matches the
            ' combo entry text and that letter is taken out.
            cbDriverName.Items.Remove(My.Computer.FileSystem.Drives.Item(i).Name.Remove(2, 1))
        Next
        If cbDriverName.Items.Count > 0 Then
            cbDriverName.SelectedIndex = 0
        End If
    End Sub
    '给出提示
    Private Sub PushResult(ByVal str As String)
        MsgBox(str, MsgBoxStyle.Information)
    End Sub

    Private Sub initVMDir()
        Dim strDriveName As String
        Dim strDir As String
        Dim txt As New TextBox
        ' The TextBox is used only to split the output into lines.
        txt.Text = RunCommand("subst")
        lvDiskList.Items.Clear()
        For i As Integer = 0 To txt.Lines.Length - 1
            'SUBST the command substitutes a path for a drive letter.
            If txt.Lines(i).Contains("\: => ") Then
                ' subst prints lines like "B:\: => C:\Data"; Mid takes "B:", and Substring(8)
                ' skips the eight characters "B:\: => ", leaving "C:\Data".
                strDriveName = Mid(txt.Lines(i), 1, 2)
                strDir = txt.Lines(i).Substring(8)
                AddItemToList(strDriveName, strDir)
            End If
        Next
        txt.Dispose()
    End Sub

    Private Function RunCommand(ByVal command As String) As String
        Dim strTmpFile As String = GetTmpFileName()
        ' The temp file path is quoted so spaces in it survive. Shell waits with no timeout, so
        ' the file is complete before it is read.
        Dim cmd As String = "cmd.exe /c " & command & " > """ & strTmpFile & """"
        Shell(cmd, AppWinStyle.Hide, True, -1)
        ' Trim drops the trailing newline, so a command that prints nothing yields "", which the
        ' callers treat as success.
        RunCommand = My.Computer.FileSystem.ReadAllText(strTmpFile, System.Text.Encoding.Default).Trim
        My.Computer.FileSystem.DeleteFile(strTmpFile)
    End Function

    Private Function GetTmpFileName() As String
        GetTmpFileName = My.Computer.FileSystem.GetTempFileName
    End Function

    Private Sub AddItemToList(ByVal keyStr As String, ByVal subStr As String)
        Dim lvt As New ListViewItem
        lvt.Text = "虚拟盘符 " & keyStr
        lvt.Font = New Font(Me.Font, FontStyle.Bold)
        lvt.ImageIndex = 0
        lvt.SubItems.Add(subStr)
        lvDiskList.Items.Add(lvt)
    End Sub

    '盘符映射
    Private Sub AddVMDisk(ByVal toDriveName As String, ByVal fromDir As String)
        '路径中的引号会破坏命令行
        If InStr(fromDir, """") > 0 Then
            PushResult("路径中不能包含引号！")
            Exit Sub
        End If
        ' The folder is wrapped in quotes so paths with spaces work, which is why quotes inside
        ' the path are rejected above.
        Dim cmd As String = "subst " & toDriveName & " """ & fromDir & """"
        Dim res As String = RunCommand(cmd)
        ' Results are matched against the exact text subst prints; any other wording falls to Case
        ' Else and is shown unchanged.
        Select Case res
            Case ""
                AddItemToList(toDriveName, fromDir)
            Case "已经对驱动器运行过 SUBST"
                PushResult("已经对驱动器" & toDriveName & "进行了虚拟！")
            Case Else
                '这里是意外情形
                PushResult(res)
        End Select
    End Sub
    '盘符反映射：用subst B: /d 其中B为映射虚拟的盘符
    Private Sub RemoveVMDisk(ByVal toDriveName As String)
        Dim cmd As String = "subst " & toDriveName & " /d"
        Dim res As String = RunCommand(cmd)
        Select Case res
            Case ""
            ' An empty result means the mapping was removed; the caller removes the list item.
            Case "无效参数 - " & toDriveName
                PushResult("找不到该盘符，之前已被卸载。")
            Case Else
                '这里是意外情形
                PushResult(res)
        End Select
    End Sub
    Private Sub AddSelectedVMDisk()
        '检测是否有目录选择
        If txtDir.Text = "" Then
            Exit Sub
        End If

        '检测没有可选的盘符
        If cbDriverName.Items.Count = 0 Then
            Exit Sub
        End If

        Dim strDir As String = txtDir.Text
        If cbDriverName.SelectedItem IsNot Nothing Then
            Dim strName As String
            strName = cbDriverName.SelectedItem.ToString
            AddVMDisk(strName, strDir)
            ' Rebuilding the combo box after the new drive exists keeps 26 minus its item count
            ' equal to the drive count, so the watcher's comparison matches again.
            CouldUseName() ' 更新下拉列表中可选用盘符
        End If
    End Sub

    Private Sub RemoveSelectedVMDisk()
        If lvDiskList.SelectedIndices.Count = 0 Then
            PushResult("未选中欲卸载的盘符！")
            Exit Sub
        End If
        Dim sel As Integer '选中项移出前的位置索引号
        ' Item text is "虚拟盘符 " plus the letter, so the last two characters are the drive, e.g.
        ' "B:".
        Dim strName As String = Microsoft.VisualBasic.Right(lvDiskList.SelectedItems(0).Text, 2)
        RemoveVMDisk(strName)
        ' The item is removed whatever subst reported, including when the letter was already gone.
        sel = lvDiskList.SelectedIndices(0)

        lvDiskList.Items.RemoveAt(sel)

        ' Selection moves to the same index, or to the last item when the removed one was last;
        ' removing index 2 of three items selects index 1. Selecting raises SelectedIndexChanged,
        ' which re-enables btnDel.
        If lvDiskList.Items.Count <> 0 Then
            If sel <= lvDiskList.Items.Count - 1 Then
                lvDiskList.Items(sel).Selected = True
            Else
                lvDiskList.Items(lvDiskList.Items.Count - 1).Selected = True
            End If
        Else
            btnDel.Enabled = False
        End If
        CouldUseName() ' 更新下拉列表中可选用盘符
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        '最小化时不进行调整
        If Me.WindowState = FormWindowState.Minimized Then Return
        ' Column 1 takes whatever width column 0 leaves.
        lvDiskList.Columns(1).Width = lvDiskList.Width - lvDiskList.Columns(0).Width - 4 '两个边 4像素
        lvDiskList.TileSize = New System.Drawing.Size(lvDiskList.Width - 21, 48)
    End Sub

    Private Sub lklBlog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklBlog.LinkClicked
        Process.Start("http://blog.example/")
    End Sub

    Private Sub lklUpdate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lklUpdate.LinkClicked
        Process.Start("http://blog.example/update.html")
    End Sub


    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDel.Click
        ' Stays disabled until a new selection re-enables it in lvDiskList_SelectedIndexChanged.
        btnDel.Enabled = False
        RemoveSelectedVMDisk()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        '单击时禁止单击，防止不小心的多次单击
        btnAdd.Enabled = False
        AddSelectedVMDisk()
        '可用后恢复
        btnAdd.Enabled = True
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Application.Exit()
    End Sub

    '菜单“查看”下拉选项选择
    Private Sub tsddBtnLook_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsddBtnLook.DropDownItemClicked
        ' The clicked item is identified by comparing hash codes with the first five drop-down
        ' items, whose order maps to large icon, small icon, details, list and tile; any other
        ' item changes nothing.
        Dim clickedHash As Integer = e.ClickedItem.GetHashCode
        Select Case clickedHash
            Case tsddBtnLook.DropDownItems(0).GetHashCode
                lvDiskList.View = View.LargeIcon
            Case tsddBtnLook.DropDownItems(1).GetHashCode
                lvDiskList.View = View.SmallIcon
            Case tsddBtnLook.DropDownItems(2).GetHashCode
                lvDiskList.View = View.Details
            Case tsddBtnLook.DropDownItems(3).GetHashCode
                lvDiskList.View = View.List
            Case tsddBtnLook.DropDownItems(4).GetHashCode
                lvDiskList.View = View.Tile
        End Select
    End Sub

    Private Sub btnDirSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDirSelect.Click
        If fbdDir.ShowDialog = DialogResult.OK Then
            txtDir.Text = fbdDir.SelectedPath
        End If
    End Sub

    '选择listview磁盘列表项
    Private Sub lvDiskList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvDiskList.SelectedIndexChanged
        ' The delete button is usable only while an item is selected.
        If lvDiskList.SelectedItems.Count = 0 Then
            btnDel.Enabled = False
        Else
            btnDel.Enabled = True
        End If
    End Sub


    '后台工作：循环检测盘符改变
    Private Sub bwDriveWatch_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwDriveWatch.DoWork
        While True
            ' The combo box holds only letters not in use, so after a refresh its count is 26
            ' minus the drive count (5 drives leave 21 items). Any other count means a drive was
            ' added or removed since the last refresh. The count is read on the window's thread, so
            ' never in the middle of a refresh.
            If My.Computer.FileSystem.Drives.Count <> 26 - Me.Invoke(Function() cbDriverName.Items.Count) Then
                ' The refresh runs on the window's thread, after any click that is under way.
                Me.Invoke(Sub()
                              CouldUseName()
                              WhenDriveChanged()
                          End Sub)
            End If
            ' Polls about every 10 ms; the loop has no exit, so the worker runs until the
            ' application ends.
            Threading.Thread.Sleep(10)
        End While
    End Sub

    'subst [drive1: [drive2:]path]
    'subst drive1: /d
    '读取subst后已有的虚拟盘符，并把其添加到虚拟列表listview中，同时相应也为combobox选择添加了去除已被虚拟的盘符
    Private Sub WhenDriveChanged()
        Dim strDir, strDriveName As String
        '从subst命令返回的TEXT传输流中截取信息到txt文本框
        Dim txt As New TextBox
        txt.Text = RunCommand("subst")
        '如果列表已有4个，而从subst换回的有5个，则证明是新加入虚拟盘符项
        Dim Diff As Integer = txt.Lines.Length - lvDiskList.Items.Count
        '两者数目相等则表示盘符没有添加和移出
        If Diff > 0 Then
            'For循环取的是txt的所有行：多少行的都要查询
            For i As Integer = 0 To txt.Lines.Length - 1
                If txt.Lines(i).Contains("\: => ") Then
                    strDriveName = Mid(txt.Lines(i), 1, 2)
                    '没有添加的，则添加：即没找到项时为Nothing
                    If lvDiskList.FindItemWithText("虚拟盘符 " & strDriveName) Is Nothing Then
                        strDir = txt.Lines(i).Substring(8)
                        AddItemToList(strDriveName, strDir)
                    End If
                End If
            Next
            '盘符数目自己有5个，新返回只3个，则证明有映射被卸载了
            '***将lvDiskList中多余的项目删除掉
        ElseIf Diff < 0 Then

            '收集subst返回的各行盘符
            Dim valueLines, tmpStr As String
            valueLines = String.Empty
            'For循环取的是txt的所有行：多少行的都要查询
            For k As Integer = 0 To txt.Lines.Length - 1
                ' Joins the first two characters of each line, e.g. "B:X:"; a list entry is kept
                ' if its letter appears anywhere in this string.
                valueLines = valueLines & Strings.Left(txt.Lines(k), 2)
            Next

            'removeTexts 临时存放待移除项目的文字；i listview的行数；j removeTexts的索引
            Dim removeTexts(0) As String
            Dim j, i As Integer
            For i = 0 To lvDiskList.Items.Count - 1
                tmpStr = Strings.Right(lvDiskList.Items(i).Text, 2)
                If Not (valueLines.Contains(tmpStr)) Then
                    ReDim Preserve removeTexts(removeTexts.Length)
                    removeTexts(removeTexts.Length - 1) = "虚拟盘符 " & tmpStr
                End If
            Next
            ' Starts at 1 to skip the unused slot 0.
            For j = 1 To removeTexts.Length - 1
                lvDiskList.Items.Remove(lvDiskList.FindItemWithText(removeTexts(j)))
            Next
        ElseIf Diff = 0 Then
            '不操作
        End If
    End Sub

End Class
