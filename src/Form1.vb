' Copies the JPEG files of one folder into another, giving each a fixed-width prefix, and writes a
' log of old and new names. The two folder paths are shared with the rest of the program through
' org_jpg_Directory and new_jpg_Directory. They are filled from the ini file at load or from the
' folder dialogs. Button3 must run before Button4: it writes the full path of each file to
' org_jpg_List.txt under strPath. Button4_sub_new then reads that list twice, once to size the log
' column and once to copy files and write new_jpg_List.txt. RadioButton2 decides whether files
' whose prefix is already six or more characters are still copied unchanged.
Imports System.IO

Public Class Form1
    'リネーム前のｊｐｇファイル名
    Dim filename_org As String

    'リネーム後のｊｐｇファイル名
    Dim filename_new As String

    'リネーム前ファイルのパス
    Dim SourceFile As String
    'リネーム後ファイルのパス
    Dim DestinationFile As String

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = " JPG_rename_4_thw.exe     @EVVOTEC"

        'iniが存在すれば読む
        If (File.Exists(iniFileName) = True) Then
            ' The text boxes are filled only when the ini file exists, and they show the two
            ' directory variables as they stand after ini.ini_read returns.
            ini.ini_read()
            TextBox1.Text = org_jpg_Directory
            TextBox2.Text = new_jpg_Directory
            ' Placing the caret after the last character keeps the end of a long path in view.
            TextBox1.Select(TextBox1.Text.Length, 0)
            TextBox2.Select(TextBox2.Text.Length, 0)
        End If

        Label3.Text = ""
        Label4.Text = ""

        'リネーム前jpg検索ボタン
        If (org_jpg_Directory <> "") And (new_jpg_Directory <> "") Then Button3.Enabled = True
        If (File.Exists(strPath & "org_jpg_List.txt") = True) Then Button4.Enabled = True
        ' RadioButton1 is the default, so long-prefix files are skipped unless the user picks
        ' RadioButton2.
        RadioButton1.Checked = True

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        'フォルダ選択ダイアログの作成
        Dim f As New FolderBrowserDialog
        'ダイアログの説明文を指定する
        f.Description = "スキャナーで取り込んだｊｐｇファイルのフォルダを指定してください。"
        'ルートフォルダを指定する
        f.RootFolder = System.Environment.SpecialFolder.Desktop

        '初期選択するフォルダを指定する
        f.SelectedPath = "C:\"
        'ユーザーが新しいフォルダを作成できるようする
        f.ShowNewFolderButton = True

        'ダイアログを表示する
        If f.ShowDialog(Me) = DialogResult.OK Then
            ' The trailing backslash is needed because later paths are built by plain
            ' concatenation of this directory and a file name.
            org_jpg_Directory = f.SelectedPath & "\"
            TextBox1.Text = org_jpg_Directory
            TextBox1.Select(TextBox1.Text.Length, 0)
            Button1.Enabled = True
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click


        'フォルダ選択ダイアログの作成
        Dim f As New FolderBrowserDialog
        'ダイアログの説明文を指定する
        f.Description = "ｊｐｇファイルのフォルダを指定してください。"
        'ルートフォルダを指定する
        f.RootFolder = System.Environment.SpecialFolder.Desktop

        '初期選択するフォルダを指定する
        f.SelectedPath = "C:\"
        'ユーザーが新しいフォルダを作成できるようする
        f.ShowNewFolderButton = True

        'ダイアログを表示する
        If f.ShowDialog(Me) = DialogResult.OK Then
            ' Same trailing backslash as the source folder, for the same concatenation in
            ' File.Copy.
            new_jpg_Directory = f.SelectedPath & "\"
            TextBox2.Text = new_jpg_Directory
            TextBox2.Select(TextBox2.Text.Length, 0)
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'リネーム前のファイル検索
        Call get_jpg_file_list_sub()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'リネーム処理 new
        Call Button4_sub_new()
    End Sub

    ''' <summary>
    ''' Reads org_jpg_List.txt, copies each listed file into new_jpg_Directory under a padded name,
    ''' and logs every copy to new_jpg_List.txt.
    ''' </summary>
    Private Sub Button4_sub_new()
        '長さ
        'リネーム処理
        Label3.Text = ""
        Label4.Text = ""

        ' The form is disabled and DoEvents lets that state paint before the long loop, so no
        ' button can start a second run meanwhile.
        Me.Enabled = False
        System.Windows.Forms.Application.DoEvents()

        text_fp = 0
        org_jpg_file_fp = 0
        fileName1 = strPath & "org_jpg_List.txt"
        Dim sr1 As System.IO.StreamReader = Nothing
        Try
            sr1 = New System.IO.StreamReader(fileName1, System.Text.Encoding.Default)
            '最大長さをセットする
            Do While sr1.Peek() <> -1
                ' The first pass counts every line, blank ones included, and keeps the longest
                ' file name so the log's left column has one width.
                org_jpg_file_fp = org_jpg_file_fp + 1
                tmp = sr1.ReadLine()
                tmp1 = System.IO.Path.GetFileName(tmp)
                fp2 = Len(tmp1)

                If text_fp < fp2 Then
                    text_fp = fp2
                End If
            Loop

            sr1.Close()

            ' A count of zero leaves Maximum below Minimum, and WinForms then raises Maximum to 1,
            ' so the bar stays valid on an empty list.
            ProgressBar1.Maximum = org_jpg_file_fp
            ProgressBar1.Minimum = 1

            fp = 1

            Dim strPath1 As String
            strPath1 = strPath & "new_jpg_List.txt"
            ' OpenMode.Output truncates any earlier log. The header pads the source folder to the
            ' wider of text_fp and its own length, so the arrow lines up with the rows below.
            FileOpen(fileNo2, strPath1, OpenMode.Output)
            '項目のタイトル等
            PrintLine(fileNo2, Strings.Left(org_jpg_Directory & Space(60), Math.Max(text_fp, Len(org_jpg_Directory))) & "  ==>  " & new_jpg_Directory)

            fileName1 = strPath & "org_jpg_List.txt"
            ' The first reader has hit end of file, so a new one restarts the list for the
            ' processing pass.
            sr1 = New System.IO.StreamReader(fileName1, System.Text.Encoding.Default)
            '実行
            Do While sr1.Peek() <> -1
                ' Every per-file variable is cleared so nothing from the previous file leaks into
                ' this one, for example call_left when the new name has no "-".
                call_org = ""
                call_new = ""
                without_calls = ""
                call_len = 0
                call_left = ""
                call_right = ""
                call_left_len = 0
                call_right_len = 0
                jpg_name_org = ""
                jpg_name_new = ""

                ProgressBar1.Value = fp
                tmp = sr1.ReadLine()
                Label3.Text = fp.ToString & " / " & org_jpg_file_fp.ToString

                Label3.Refresh()


                ' Blank lines are skipped, but fp still advances below, so the "n / total" counter
                ' follows lines read.
                If Trim(tmp) <> "" Then
                    jpg_name_org = System.IO.Path.GetFileName(tmp)
                    'call_org & "_" & example1.jpg
                    Dim separator1(0) As String
                    separator1(0) = "_"
                    ' call_org is the text before the first "_". With no "_" in the name it is the
                    ' whole file name, extension included.
                    Dim split1 As String() = jpg_name_org.Split(separator1, StringSplitOptions.None)
                    call_org = split1(0)

                    If InStr(call_org, "-", vbBinaryCompare) > 0 Then
                        Dim separator2(0) As String
                        separator2(0) = "-"
                        Dim split2 As String() = call_org.Split(separator2, StringSplitOptions.None)
                        call_left = split2(0)
                        ' Only the first two pieces around "-" are used. The longer one goes into
                        ' call_longer below, and its length decides whether the name is changed.
                        call_right = split2(1)

                        call_left_len = Len(call_left)
                        call_right_len = Len(call_right)

                        ' For example, "W-JA1_x.jpg" gives left "W" and right "JA1". The right
                        ' piece is longer, so it is padded and moved to the front: "JA1
                        ' -W_x.jpg".
                        If call_left_len < call_right_len Then
                            call_longer = call_right

                            call_right = Strings.Left(call_right & Space(6), 6)
                            call_new = call_right & "-" & call_left
                        ElseIf call_left_len > call_right_len Then
                            ' For example, "JA1-W_x.jpg" keeps its order: "JA1   -W_x.jpg".
                            call_longer = call_left

                            call_left = Strings.Left(call_left & Space(6), 6)
                            call_new = call_left & "-" & call_right
                        ElseIf call_left_len = call_right_len Then
                            ' Equal lengths keep the order and pad the left piece, so "AB-CD"
                            ' becomes "AB    -CD".
                            call_longer = call_right

                            call_left = Strings.Left(call_left & Space(6), 6)
                            call_new = call_left & "-" & call_right
                        End If


                        '----------------------------------------
                        If Len(call_longer) < 6 Then
                            ' This runs only when the longer piece is under six characters. Only the
                            ' callsign at the front of the name is replaced.
                            jpg_name_new = Replace(jpg_name_org, call_org, call_new, 1, 1)
                            ' File.Copy with overwrite True keeps the source file and replaces any
                            ' destination file of the same name.
                            System.IO.File.Copy(org_jpg_Directory & jpg_name_org, new_jpg_Directory & jpg_name_new, True)
                            PrintLine(fileNo2, Strings.Left(jpg_name_org & Space(60), text_fp) & "  ==>  " & jpg_name_new)

                        Else
                            ' When the longer piece has six or more characters, the file is copied
                            ' unchanged only under RadioButton2. Otherwise nothing is copied and
                            ' no log line is written.
                            If RadioButton2.Checked = True Then
                                jpg_name_new = jpg_name_org
                                System.IO.File.Copy(org_jpg_Directory & jpg_name_org, new_jpg_Directory & jpg_name_new, True)
                                PrintLine(fileNo2, Strings.Left(jpg_name_org & Space(60), text_fp) & "  ==>  " & jpg_name_new)
                            End If
                        End If
                        '----------------------------------------
                    ElseIf InStr(call_org, "-", vbBinaryCompare) = 0 Then
                        ' Without a "-", the whole prefix is padded to six characters when it is
                        ' shorter. Longer prefixes go through the same RadioButton2 choice as
                        ' above.
                        If Len(call_org) < 6 Then
                            call_new = Strings.Left(call_org & Space(6), 6)
                            ' Replace with count 1 changes only the leading callsign, so "AB_AB.jpg"
                            ' becomes "AB    _AB.jpg".
                            jpg_name_new = Replace(jpg_name_org, call_org, call_new, 1, 1)
                            System.IO.File.Copy(org_jpg_Directory & jpg_name_org, new_jpg_Directory & jpg_name_new, True)
                            PrintLine(fileNo2, Strings.Left(jpg_name_org & Space(60), text_fp) & "  ==>  " & jpg_name_new)

                        Else
                            If RadioButton2.Checked = True Then
                                jpg_name_new = jpg_name_org
                                System.IO.File.Copy(org_jpg_Directory & jpg_name_org, new_jpg_Directory & jpg_name_new, True)
                                PrintLine(fileNo2, Strings.Left(jpg_name_org & Space(60), text_fp) & "  ==>  " & jpg_name_new)
                            End If
                        End If
                    End If
                End If
                fp = fp + 1
            Loop
            sr1.Close()

            FileClose(fileNo2)
        Catch
            '途中で失敗したときもファイルを閉じ、画面を戻してから例外を返す
            If sr1 IsNot Nothing Then sr1.Close()
            FileClose(fileNo2)
            Me.Enabled = True
            Throw
        End Try

        ' The bar returns to its minimum and Label4 reports completion only when the loop ends
        ' without an exception.
        ProgressBar1.Value = 1
        Label4.Text = "リネーム完了"

        System.Windows.Forms.Application.DoEvents()

        Me.Enabled = True
    End Sub


    ''' <summary>
    ''' Older variant with the same two-pass layout. It has no "-" handling: only the text before
    ''' the first "_" is padded. It uses Replace with count -1, which pads every occurrence of that
    ''' prefix.
    ''' </summary>
    Private Sub Button4_sub_old()
        '長さ
        'リネーム処理
        Label3.Text = ""
        Label4.Text = ""

        Me.Enabled = False
        System.Windows.Forms.Application.DoEvents()

        text_fp = 0
        fileName1 = strPath & "org_jpg_List.txt"
        Dim sr1 As New System.IO.StreamReader(fileName1, System.Text.Encoding.Default)
        '最大長さをセットする
        Do While sr1.Peek() <> -1
            org_jpg_file_fp = org_jpg_file_fp + 1
            tmp = sr1.ReadLine()
            tmp1 = System.IO.Path.GetFileName(tmp)
            fp2 = Len(tmp1)

            If text_fp < fp2 Then
                text_fp = fp2
            End If
        Loop

        sr1.Close()

        ProgressBar1.Maximum = org_jpg_file_fp
        ProgressBar1.Minimum = 1

        fp = 1

        Dim strPath1 As String
        strPath1 = strPath & "new_jpg_List.txt"
        FileOpen(fileNo2, strPath1, OpenMode.Output)
        '項目のタイトル等
        PrintLine(fileNo2, Strings.Left(org_jpg_Directory & Space(60), text_fp) & "  ==>  " & new_jpg_Directory)

        fileName1 = strPath & "org_jpg_List.txt"
        sr1 = New System.IO.StreamReader(fileName1, System.Text.Encoding.Default)
        '実行
        Do While sr1.Peek() <> -1
            ProgressBar1.Value = fp
            tmp = sr1.ReadLine()
            Label3.Text = fp.ToString & " / " & org_jpg_file_fp.ToString

            Label3.Refresh()


            If Trim(tmp) <> "" Then
                tmp1 = System.IO.Path.GetFileName(tmp)
                'call_0000 & "_" & example1.jpg
                Dim separator1(0) As String
                separator1(0) = "_"
                Dim split1 As String() = tmp1.Split(separator1, StringSplitOptions.None)
                tmp0 = split1(0)

                If Len(tmp0) < 6 Then
                    buf0 = Strings.Left(tmp0 & Space(6), 6)
                    ' Count -1 replaces all matches, so "AB_AB.jpg" becomes "AB    _AB    .jpg".
                    tmp2 = Replace(tmp1, tmp0, buf0, 1, -1)

                    System.IO.File.Copy(org_jpg_Directory & tmp1, new_jpg_Directory & tmp2, True)
                Else
                    buf0 = tmp0
                    If RadioButton2.Checked = True Then
                        tmp2 = Replace(tmp1, tmp0, buf0, 1, -1)
                        ' Under RadioButton2 a long-prefix file is copied under its original name
                        ' tmp1.
                        System.IO.File.Copy(org_jpg_Directory & tmp1, new_jpg_Directory & tmp1, True)
                    End If
                End If

                ' A log line is written for every nonblank line, whether or not a copy was made.
                PrintLine(fileNo2, Strings.Left(tmp1 & Space(60), text_fp) & "  ==>  " & tmp2)

            End If

            fp = fp + 1
        Loop

        sr1.Close()

        FileClose(fileNo2)

        ProgressBar1.Value = 1
        Label4.Text = "リネーム完了"

        System.Windows.Forms.Application.DoEvents()

        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds org_jpg_List.txt, the input that Button4_sub_new reads, and counts the candidates in
    ''' org_jpg_file_fp.
    ''' </summary>
    Private Sub get_jpg_file_list_sub()

        Me.Enabled = False
        System.Windows.Forms.Application.DoEvents()

        'リネーム前 jpgファイル候補リスト作成
        fileName1 = strPath & "org_jpg_List.txt"
        FileOpen(fileNo1, fileName1, OpenMode.Output)
        org_jpg_file_fp = 0

        Try
            ' GetFiles returns full paths from the top folder only. Button4_sub_new later strips
            ' each one with Path.GetFileName and rejoins the name to org_jpg_Directory.
            Dim jpgList As String() = System.IO.Directory.GetFiles(org_jpg_Directory, "*.jpg")
            Dim jpgFile As String
            '--------------------------------------
            For Each jpgFile In jpgList
                PrintLine(fileNo1, jpgFile)
                org_jpg_file_fp = org_jpg_file_fp + 1
            Next

            ' The number of listed files is shown in Label3.
            Label3.Text = org_jpg_file_fp.ToString


            FileClose(fileNo1)
        Catch
            '検索できなかったときもファイルを閉じ、画面を戻してから例外を返す
            FileClose(fileNo1)
            Me.Enabled = True
            Throw
        End Try

        Button2.Enabled = True
        System.Windows.Forms.Application.DoEvents()
        Me.Enabled = True

    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        'アプリケーションの終了
        Application.Exit()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Counterpart of the ini.ini_read call at load.
        ini.ini_write()
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' Checking one button in the group unchecks the other, so both handlers fire. Each gives
        ' the checked button blue text and the other black.
        If RadioButton1.Checked = True Then
            RadioButton1.ForeColor = Color.Blue
            RadioButton2.ForeColor = Color.Black
        Else
            RadioButton2.ForeColor = Color.Blue
            RadioButton1.ForeColor = Color.Black
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged

        If RadioButton2.Checked = True Then
            RadioButton2.ForeColor = Color.Blue
            RadioButton1.ForeColor = Color.Black
        Else
            RadioButton1.ForeColor = Color.Blue
            RadioButton2.ForeColor = Color.Black
        End If

    End Sub
End Class
