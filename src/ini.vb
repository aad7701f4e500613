''' <summary>
''' Saves and loads the two folder paths in the settings file, one per line, source first; ini_read
''' relies on that order and needs at least two lines.
''' </summary>
Module ini
    '設定ファイルに２つのフォルダを書く
    Public Sub ini_write()
        Dim fileNo As Integer = FreeFile()
        FileOpen(fileNo, iniFileName, OpenMode.Output)
        PrintLine(fileNo, org_jpg_Directory)
        PrintLine(fileNo, new_jpg_Directory)
        FileClose(fileNo)
    End Sub

    '設定ファイルから２つのフォルダを読む
    Public Sub ini_read()
        Dim fileNo As Integer = FreeFile()
        FileOpen(fileNo, iniFileName, OpenMode.Input)
        org_jpg_Directory = LineInput(fileNo)
        new_jpg_Directory = LineInput(fileNo)
        FileClose(fileNo)
    End Sub
End Module
