''' <summary>
''' Holds the state every module shares as public fields: the program's own folder and the settings
''' file beside the executable, the source and destination jpg folders, file numbers 1 and 2 for the
''' search list and rename log, and scratch counts and strings. strPath ends in a separator so file
''' names can be appended directly.
''' </summary>
Module Module1
    'プログラムのフォルダ（ファイル名を & で繋ぐので区切り文字で終わる）
    Public strPath As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location) & IO.Path.DirectorySeparatorChar
    '設定ファイル
    Public iniFileName As String = strPath & "JPG_rename_4_thw.ini"

    'リネーム前、リネーム後のｊｐｇフォルダ
    Public org_jpg_Directory As String = ""
    Public new_jpg_Directory As String = ""

    Public fileName1 As String
    'ファイル番号　1:検索リスト　2:リネーム結果
    Public fileNo1 As Integer = 1
    Public fileNo2 As Integer = 2

    '件数、長さ
    Public text_fp, org_jpg_file_fp, fp, fp2 As Integer
    Public call_len, call_left_len, call_right_len As Integer

    Public tmp, tmp0, tmp1, tmp2, buf0 As String
    Public call_org, call_longer, call_new, without_calls, call_left, call_right As String
    Public jpg_name_org, jpg_name_new As String
End Module
