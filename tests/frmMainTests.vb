''' <summary>
''' Tests frmMain through the Program helper: each test starts the program on its own thread with
''' its own subst table, sometimes filled beforehand, then clicks and reads the window through Ui or
''' Modal. Results are checked three ways: the list items, the free letters in the combo box, and
''' subst's own listing from Program.Subst(""). Leaving each Using block closes the window, waits
''' for the thread and deletes the table, so no test sees another's substitutions.
''' </summary>
Public Class frmMainTests

    ''' <summary>
    ''' Returns the full path of a newly created, randomly named folder under the temporary folder,
    ''' so each test substitutes a folder of its own.
    ''' </summary>
    Private Shared Function Folder() As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, IO.Path.GetRandomFileName)).FullName
    End Function

    <Fact>
    Public Sub StartListsTheFreeLettersAndTheSubstitutionsMade()
        Dim dir = Folder()
        Using app As New Program("X: " & dir)
            Assert.Equal("盘符虚拟器 1.1", app.Form.Text)
            Dim letters = app.Letters
            ' With nothing substituted 25 letters are free (all but the stub's C:), so taking X:
            ' leaves 24.
            Assert.Equal(24, letters.Length)
            Assert.DoesNotContain("C:", letters)
            Assert.DoesNotContain("X:", letters)
            Assert.Equal({"虚拟盘符 X: " & dir}, app.Items)
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingAFolderPutsItIntoTheTextBox()
        Dim dir = Folder()
        Using app As New Program()
            app.Ui(Sub() app.Form.fbdDir.SelectedPath = dir)
            app.Modal(Sub() app.Form.btnDirSelect.PerformClick(),
                      Sub(f) CType(GetType(FolderBrowserDialog).GetField("okButton", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(app.Form.fbdDir), Button).PerformClick())
            Assert.Equal(dir, app.Ui(Function() app.Form.txtDir.Text))
        End Using
    End Sub

    <Fact>
    Public Sub AddingALetterSubstitutesTheFolder()
        Dim dir = Folder()
        Using app As New Program()
            app.Ui(Sub()
                       app.Form.txtDir.Text = dir
                       app.Form.cbDriverName.SelectedItem = "B:"
                       app.Form.btnAdd.PerformClick()
                   End Sub)
            Assert.Equal({"虚拟盘符 B: " & dir}, app.Items)
            Assert.DoesNotContain("B:", app.Letters)
            ' subst reports a letter as "B:\: => folder", the same form the stub's table holds.
            Assert.Equal("B:\: => " & dir, Program.Subst(""))
        End Using
    End Sub

    <Fact>
    Public Sub AddingRefusesQuotesIgnoresNoFolderAndShowsSubstsOwnError()
        Using app As New Program()
            app.Ui(Sub() app.Form.txtDir.Text = "/tmp/a""b")
            Assert.Equal("路径中不能包含引号！", app.Modal(Sub() app.Form.btnAdd.PerformClick()))
            app.Ui(Sub() app.Form.txtDir.Text = "")
            ' An empty path must open no message box: Ui, not Modal, is used here, so a box would
            ' block the window and fail the 10-second wait.
            app.Ui(Sub() app.Form.btnAdd.PerformClick())
            app.Ui(Sub() app.Form.txtDir.Text = "/tmp/no such folder")
            Assert.Equal("找不到路径 - /tmp/no such folder", app.Modal(Sub() app.Form.btnAdd.PerformClick()))
            Assert.Empty(app.Items)
            ' Neither refused attempt took a letter, so all 25 stay free.
            Assert.Equal(25, app.Letters.Length)
            Assert.Equal("", Program.Subst(""))
        End Using
    End Sub

    <Fact>
    Public Sub RemovingALetterSelectsTheNextAndDisablesTheButtonWhenNoneIsLeft()
        Dim dir = Folder()
        Using app As New Program("B: " & dir, "D: " & dir)
            app.Ui(Sub()
                       ' Item 0 is B:, the first of the two substitutions.
                       app.Form.lvDiskList.Items(0).Selected = True
                       app.Form.btnDel.PerformClick()
                   End Sub)
            Assert.Equal({"虚拟盘符 D: " & dir}, app.Items)
            Assert.Equal("D:\: => " & dir, Program.Subst(""))
            Assert.Contains("B:", app.Letters)
            ' After B: goes, the remaining D: item is selected and the delete button stays
            ' enabled.
            Assert.True(app.Ui(Function() app.Form.lvDiskList.Items(0).Selected AndAlso app.Form.btnDel.Enabled))
            app.Ui(Sub() app.Form.btnDel.PerformClick())
            Assert.Empty(app.Items)
            Assert.Equal("", Program.Subst(""))
            Assert.False(app.Ui(Function() app.Form.btnDel.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub RemovingALetterRemovedOutsideSaysSoAndDropsItsItem()
        Dim dir = Folder()
        Using app As New Program("B: " & dir)
            ' One letter removed and another added outside in one step leaves the drive count alone.
            IO.File.WriteAllText(app.Table & ".new", "E:\: => " & dir & vbLf)
            ' File.Replace swaps the table in one step, so the watch never sees a table with only
            ' C:\ in it. Item 0 is therefore still B:, a letter subst no longer has.
            IO.File.Replace(app.Table & ".new", app.Table, Nothing)
            app.Ui(Sub() app.Form.lvDiskList.Items(0).Selected = True)
            Assert.Equal("找不到该盘符，之前已被卸载。", app.Modal(Sub() app.Form.btnDel.PerformClick()))
            Assert.Empty(app.Items)
        End Using
    End Sub

    <Fact>
    Public Sub EachViewItemSetsItsView()
        Using app As New Program()
            Dim f = app.Form
            Dim items = {f.大图标LToolStripMenuItem, f.小图标SToolStripMenuItem, f.详细信息DToolStripMenuItem, f.列表ToolStripMenuItem, f.标题TToolStripMenuItem}
            Dim views = {View.LargeIcon, View.SmallIcon, View.Details, View.List, View.Tile}
            ' items(i) and views(i) pair by index, and each click is checked before the next.
            For i = 0 To views.Length - 1
                Dim item = items(i)
                app.Ui(Sub() item.PerformClick())
                Assert.Equal(views(i), app.Ui(Function() f.lvDiskList.View))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ChangesMadeElsewhereAreFollowed()
        Dim dir = Folder()
        Using app As New Program()
            ' The watch must change the window on the window's own thread, not on its own.
            Dim offThread = False
            ' The handler runs whenever a refresh changes the combo box. OrElse keeps the flag
            ' true once any change has come off the window's thread.
            app.Ui(Sub() AddHandler app.Form.cbDriverName.SelectedIndexChanged, Sub() offThread = offThread OrElse app.Form.InvokeRequired)
            Program.Subst("G: " & dir)
            ' The watch notices outside changes on its own schedule, so the check polls for up to
            ' 10 seconds.
            Assert.True(Program.WaitUntil(Function() app.Items.SequenceEqual({"虚拟盘符 G: " & dir}) AndAlso Not app.Letters.Contains("G:")))
            ' "/d" removes G:, which must come back among the free letters.
            Program.Subst("G: /d")
            Assert.True(Program.WaitUntil(Function() app.Items.Length = 0 AndAlso app.Letters.Contains("G:")))
            Assert.False(offThread)
        End Using
    End Sub

    <Fact>
    Public Sub AWiderWindowWidensColumnAndTiles()
        Using app As New Program()
            Dim before = app.Ui(Function() app.Form.lvDiskList.Columns(1).Width)
            app.Ui(Sub() app.Form.Width += 200)
            Dim list = app.Form.lvDiskList
            ' Column 1 takes the list's width less column 0 and 4 more.
            Assert.Equal(app.Ui(Function() list.Width - list.Columns(0).Width - 4), app.Ui(Function() list.Columns(1).Width))
            Assert.True(app.Ui(Function() list.Columns(1).Width) > before)
            ' Tiles are 21 narrower than the list and 48 high.
            Assert.Equal(app.Ui(Function() New Drawing.Size(list.Width - 21, 48)), app.Ui(Function() list.TileSize))
        End Using
    End Sub

    <Fact>
    Public Sub CloseEndsTheProgram()
        Using app As New Program()
            app.Ui(Sub() app.Form.btnClose.PerformClick())
            ' Closing the window ends Main's thread; Dispose then sees the form disposed and only
            ' joins the thread and deletes the table.
            Assert.True(Program.WaitUntil(Function() Not Application.OpenForms.OfType(Of 盘符虚拟器.frmMain).Any))
        End Using
    End Sub
End Class
