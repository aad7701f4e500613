' Each test runs Form1 as the program starts it: a new Form1 shown (Form1_Load), then its
' buttons clicked. The module's variables are shared, so all tests stay in this one class,
' which xunit runs one test at a time.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' A random folder under the temp path, so each test gets its own source and destination, and
    ''' Dispose can remove everything at once.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly source As String = Path.Combine(work, "scan")
    Private ReadOnly destination As String = Path.Combine(work, "renamed")

    Public Sub New()
        Directory.CreateDirectory(source)
        Directory.CreateDirectory(destination)
        ' Three names have callsigns of four characters or fewer, and JA1ABC has six. notes.txt
        ' checks that searches pick up only jpg files. Each file holds its own name, so no file is
        ' empty.
        For Each name In {"AB1C_002.jpg", "P-ABCD_003.jpg", "ABCD-P_004.jpg", "JA1ABC_001.jpg", "notes.txt"}
            File.WriteAllText(Path.Combine(source, name), name)
        Next
        ' The settings file and folder fields are module state that outlives a test, so they are
        ' reset here. Each form then loads as on a first start unless the test saves settings
        ' itself.
        File.Delete(iniFileName)
        org_jpg_Directory = ""
        new_jpg_Directory = ""
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Recursive delete, which removes the fixtures and every renamed copy.
        Directory.Delete(work, True)
        File.Delete(iniFileName)
    End Sub

    Private Shared Function ShownForm() As Form1
        Dim form As New Form1
        ' Show raises Form1_Load, so the form is in its start-up state before any button is
        ' clicked.
        form.Show()
        Return form
    End Function

    ' Folders as the 参 照 buttons leave them: the chosen path plus "\".
    Private Function SearchAndRename(option2 As Boolean) As Form1
        ' The folders are set before the form is shown. Button3 writes the search list that
        ' Button4 reads, so the two clicks must come in this order.
        org_jpg_Directory = source & "\"
        new_jpg_Directory = destination & "\"
        Dim form = ShownForm()
        form.RadioButton2.Checked = option2
        form.Button3.PerformClick()
        form.Button4.PerformClick()
        Return form
    End Function

    Private Function Copies() As String()
        Dim names = Directory.GetFiles(destination).Select(Function(p) Path.GetFileName(p)).ToArray()
        ' Ordinal sorting makes the comparison independent of the order the file system returns
        ' names in.
        Array.Sort(names, StringComparer.Ordinal)
        Return names
    End Function

    ' Answers the open folder dialog: picks its Personal (home) folder and presses OK.
    Private Shared Sub AnswerFolderDialog()
        ' PerformClick on a browse button blocks while the modal dialog runs its own message loop.
        ' This timer fires inside that loop, every 200 ms, and answers the dialog.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick,
            Sub()
                For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    ' The form under test is skipped, so any other open form is taken to be the
                    ' dialog.
                    If TypeOf dialog Is Form1 Then Continue For
                    ' The timer is stopped first, so a later tick cannot answer a dialog meant for
                    ' another call.
                    timer.Stop()
                    Dim tree = dialog.Controls.OfType(Of TreeView)().Single()
                    tree.SelectedNode = tree.Nodes(0).Nodes(0)
                    dialog.Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK").PerformClick()
                Next
            End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub Start_ShowsTitleAndFirstOptionInBlue()
        Using form = ShownForm()
            Assert.Equal(" JPG_rename_4_thw.exe     @EVVOTEC", form.Text)
            Assert.True(form.RadioButton1.Checked)
            Assert.Equal(Color.Blue, form.RadioButton1.ForeColor)
            Assert.Equal(Color.Black, form.RadioButton2.ForeColor)
            Assert.Equal("", form.Label3.Text)
            Assert.Equal("", form.Label4.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Save_NextStartShowsBothFolders()
        org_jpg_Directory = source & "\"
        new_jpg_Directory = destination & "\"
        Using form = ShownForm()
            ' The form is closed and the fields are cleared before the second start, so the
            ' assertions only pass if the paths come back from the saved file.
            form.Button5.PerformClick()
        End Using
        org_jpg_Directory = ""
        new_jpg_Directory = ""
        Using form = ShownForm()
            Assert.Equal(source & "\", form.TextBox1.Text)
            Assert.Equal(destination & "\", form.TextBox2.Text)
            Assert.Equal(source & "\", org_jpg_Directory)
            Assert.Equal(destination & "\", new_jpg_Directory)
        End Using
    End Sub

    <Fact>
    Public Sub Start_WithoutIniFile_LeavesFoldersEmpty()
        Using form = ShownForm()
            Assert.Equal("", form.TextBox1.Text)
            Assert.Equal("", form.TextBox2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ChooseFolders_DialogOkSetsBothFolders()
        Dim chosen = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\"
        Using form = ShownForm()
            ' A timer is armed before each click, because each click blocks until its dialog
            ' closes.
            AnswerFolderDialog()
            form.Button1.PerformClick()
            AnswerFolderDialog()
            form.Button2.PerformClick()
            Assert.Equal(chosen, form.TextBox1.Text)
            Assert.Equal(chosen, org_jpg_Directory)
            Assert.Equal(chosen, form.TextBox2.Text)
            Assert.Equal(chosen, new_jpg_Directory)
        End Using
    End Sub

    <Fact>
    Public Sub Search_ListsEveryJpgAndShowsCount()
        org_jpg_Directory = source & "\"
        Using form = ShownForm()
            form.Button3.PerformClick()
            ' The list is written beside the program, one full path per line. Four lines match the
            ' four jpg fixtures.
            Dim listed = File.ReadAllLines(strPath & "org_jpg_List.txt")
            Assert.Equal(4, listed.Length)
            Assert.All(listed, Sub(line) Assert.True(File.Exists(line), line))
            Assert.DoesNotContain(listed, Function(line) line.EndsWith("notes.txt"))
            Assert.Equal("4", form.Label3.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RenameOption1_PadsShortCallsignsAndSkipsLongOnes()
        Using form = SearchAndRename(False)
            ' Short callsigns are padded with spaces to six characters. A leading "P-" moves
            ' behind the callsign as "-P", so P-ABCD_003 becomes "ABCD  -P_003". JA1ABC is not
            ' copied under option 1, but it still appears in the four-line log and the "4 / 4"
            ' count.
            Assert.Equal({"AB1C  _002.jpg", "ABCD  -P_003.jpg", "ABCD  -P_004.jpg"}, Copies())
            ' All five source files remain, so renaming produces copies and leaves the originals
            ' in place.
            Assert.Equal(5, Directory.GetFiles(source).Length)
            Dim log = File.ReadAllLines(strPath & "new_jpg_List.txt")
            Assert.Equal(4, log.Length)
            Assert.Contains("AB1C_002.jpg    ==>  AB1C  _002.jpg", log)
            Assert.Contains("P-ABCD_003.jpg  ==>  ABCD  -P_003.jpg", log)
            Assert.Equal("4 / 4", form.Label3.Text)
            Assert.Equal("リネーム完了", form.Label4.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RenameOption2_CopiesLongCallsignsUnchanged()
        Using form = SearchAndRename(True)
            ' With option 2, the six-character JA1ABC_001.jpg is copied under its own name, which
            ' gives four copies.
            Assert.Equal({"AB1C  _002.jpg", "ABCD  -P_003.jpg", "ABCD  -P_004.jpg", "JA1ABC_001.jpg"}, Copies())
            Assert.Contains("JA1ABC_001.jpg  ==>  JA1ABC_001.jpg", File.ReadAllLines(strPath & "new_jpg_List.txt"))
        End Using
    End Sub

    <Fact>
    Public Sub Search_MissingFolder_FailsAndLeavesFormReadyForNextSearch()
        org_jpg_Directory = Path.Combine(work, "gone") & "\"
        Using form = ShownForm()
            ' The exception reaches the test through PerformClick. The form must still be enabled
            ' afterwards, and a second search with a valid folder must work.
            Assert.Throws(Of DirectoryNotFoundException)(Sub() form.Button3.PerformClick())
            Assert.True(form.Enabled)
            org_jpg_Directory = source & "\"
            form.Button3.PerformClick()
            Assert.Equal("4", form.Label3.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Rename_FailingFile_FailsAndLeavesFormReadyForNextRename()
        org_jpg_Directory = source & "\"
        new_jpg_Directory = destination & "\"
        Using form = ShownForm()
            ' Without the search list, renaming fails with FileNotFoundException.
            File.Delete(strPath & "org_jpg_List.txt")
            Assert.Throws(Of FileNotFoundException)(Sub() form.Button4.PerformClick())
            Assert.True(form.Enabled)
            form.Button3.PerformClick()
            ' A listed file is moved away after the search, so the rename fails partway through.
            ' Label4 stays empty, because the completion text appears only after a full run.
            File.Move(Path.Combine(source, "P-ABCD_003.jpg"), Path.Combine(work, "P-ABCD_003.jpg"))
            Assert.Throws(Of FileNotFoundException)(Sub() form.Button4.PerformClick())
            Assert.True(form.Enabled)
            Assert.Equal("", form.Label4.Text)
            File.Move(Path.Combine(work, "P-ABCD_003.jpg"), Path.Combine(source, "P-ABCD_003.jpg"))
            ' With the file back in place, the same list renames through to completion.
            form.Button4.PerformClick()
            Assert.Equal("リネーム完了", form.Label4.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ChooseOption_CheckedOneIsBlue()
        Using form = ShownForm()
            ' PerformClick checks the radio button, and the checked one turns blue.
            form.RadioButton2.PerformClick()
            Assert.Equal(Color.Blue, form.RadioButton2.ForeColor)
            Assert.Equal(Color.Black, form.RadioButton1.ForeColor)
            form.RadioButton1.PerformClick()
            Assert.Equal(Color.Blue, form.RadioButton1.ForeColor)
            Assert.Equal(Color.Black, form.RadioButton2.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheWindow()
        ' There is no Using here: the menu item closes the form, and afterwards the form is no
        ' longer visible.
        Dim form = ShownForm()
        form.ExitToolStripMenuItem.PerformClick()
        Assert.False(form.Visible)
    End Sub
End Class
