Option Explicit On

Imports System.Data.OleDb
Imports System.Collections.Specialized
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions

''' <summary>
''' 全フォーム・全モジュールで共有するグローバル変数と共通関数
''' </summary>
Module ModuleCommon

    '処理結果ステータス(Model関数の 0 / 1 / 9 と比較する)
    Public Const msysNOERROR As Integer = 0          '正常
    Public Const msysNODATA As Integer = 1           'データなし
    Public Const msysACCERROR As Integer = 9         'アクセスエラー

    'データベース接続(全Model関数で共有)
    Public gadoConnection As OleDbConnection
    ''' <summary>
    ''' OleDb requires a command's transaction to belong to that command's connection, so this must
    ''' be begun on gadoConnection; every insert and update routine in the model modules attaches
    ''' both to its command, so they all share one transaction at a time.
    ''' </summary>
    Public gadoTransaction As OleDbTransaction

    '設定情報
    Public Structure TypeSetting
        Dim UnitPressure As String
        Dim UnitTemperature As String
        Dim UnitWeight As String
        Dim HtmlFont As String
        Dim HtmlH1Color As String
        Dim HtmlTHBKColor As String
    End Structure
    ''' <summary>
    ''' Holds the same six fields as TypeLinkFormOption, so settings can be copied field by field
    ''' between the two.
    ''' </summary>
    Public gtypSetting As TypeSetting

    'FormMain ⇔ FormEntry
    Public Structure TypeLinkFormEntry
        Dim Status As Boolean
        Dim EntryFlag As String
        Dim LogId As Integer
        Dim CopyLogId As Integer
        Dim LogNo As Integer
        Dim DiveDateTime As Date
        Dim Location As String
        Dim Entry As String
    End Structure
    ''' <summary>
    ''' There is one module-level instance per dialog pair, so each exchange overwrites the previous
    ''' values and two dialogs of the same kind cannot hold separate data at once.
    ''' </summary>
    Public gLinkFormEntry As TypeLinkFormEntry

    'FormMain ⇔ FormOption
    Public Structure TypeLinkFormOption
        Dim Status As Boolean
        Dim UnitPressure As String
        Dim UnitTemperature As String
        Dim UnitWeight As String
        Dim HtmlFont As String
        Dim HtmlH1Color As String
        Dim HtmlTHBKColor As String
    End Structure
    Public gLinkFormOption As TypeLinkFormOption

    'FormEntry ⇔ FormMaster
    Public Structure TypeLinkFormMaster
        Dim Status As Boolean
        Dim Key As String
        Dim LogId As Integer
    End Structure
    Public gLinkFormMaster As TypeLinkFormMaster

    'FormEntry ⇔ FormMap
    Public Structure TypeLinkFormMap
        Dim Status As Boolean
        Dim MapUrl As String
        Dim Latitude As Double
        Dim Longitude As Double
    End Structure
    ''' <summary>
    ''' FormMap reads MapUrl on load and writes all four fields on OK; Status is reset to False on
    ''' every load.
    ''' </summary>
    Public gLinkFormMap As TypeLinkFormMap

    'FormMain ⇒ FormBrowser
    Public Structure TypeLinkFormBrowser
        Dim Text As String
        Dim Url As String
    End Structure
    ''' <summary>
    ''' There is no Status field because FormBrowser only reads Text and Url and hands nothing back.
    ''' </summary>
    Public gLinkFormBrowser As TypeLinkFormBrowser

    '------------------------------------------------------------------------------------------------
    '   機能：データベースファイル(MimeRio.exe と同じフォルダの Divelog.mdb)のフルパス
    '------------------------------------------------------------------------------------------------
    Public Function gstrFncDataBasePath() As String
        ' Uses the location of the running assembly, not the current directory, so the database is
        ' found wherever the program is started from; the backslash is joined as literal text.
        Return Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) & "\Divelog.mdb"
    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：SQLの文字列リテラル用に単一引用符を二重にする
    '------------------------------------------------------------------------------------------------
    Public Function gstrFncReplaceString(ByVal Value As String) As String
        ' Doubling turns it's into it''s, which inside '...' reads back as it's; callers must
        ' still add the surrounding quotes themselves.
        Return Replace(Value, "'", "''")
    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：時刻を "HH:mm" にする
    '------------------------------------------------------------------------------------------------
    Public Function gstrFncFormatTime(ByVal Value As Date) As String
        ' HH is the 24-hour clock with a leading zero, so 8:45 PM becomes 20:45 and 9:05 AM
        ' becomes 09:05; the date part is dropped.
        Return Format(Value, "HH:mm")
    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：メインリストの日付列 "yyyy/MM/dd HH:mm"(文字列の並びが日付の並びになる)
    '------------------------------------------------------------------------------------------------
    Public Function gstrFncFormatDateTime(ByVal Value As Date) As String
        ' Every field is zero-padded and ordered from year to minute, which is why a plain string
        ' sort of this column is also a time sort.
        Return Format(Value, "yyyy/MM/dd HH:mm")
    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：分を "H:mm" にする(例 1245 → "20:45")
    '------------------------------------------------------------------------------------------------
    Public Function gstrFormatHourMinute(ByVal Minutes As Integer) As String
        ' Hours are neither padded nor wrapped at 24: 1245 gives 20 and 45, so "20:45", and 1500
        ' gives "25:00"; only the minutes get two digits, so 65 gives "1:05".
        Return (Minutes \ 60) & ":" & Format(Minutes Mod 60, "00")
    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：数値を末尾の0なしで表示する(例 18.50 → "18.5"、10 → "10")
    '------------------------------------------------------------------------------------------------
    Public Function gstrFncFormatNumeric(ByVal Value As Decimal) As String
        ' Up to ten decimal places are kept and any further digits are rounded; no thousands
        ' separator is added, and the decimal mark follows the current culture.
        Return Format(Value, "0.##########")
    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：テキストの数値。空や数値でない場合は 0
    '------------------------------------------------------------------------------------------------
    Public Function gdecFncConvDecimal(ByVal Text As String) As Decimal
        ' IsNumeric guards CDec, so empty text, Nothing or text like "abc" gives 0 instead of
        ' throwing; callers cannot tell that 0 from a typed 0.
        If IsNumeric(Text) Then
            Return CDec(Text)
        End If
        Return 0
    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：時刻入力のチェック。正しい時刻は "HH:mm" に整形し、それ以外は "00:00" に戻す
    '------------------------------------------------------------------------------------------------
    Public Sub gSubLeaveCheckTime(ByVal Target As TextBox)
        ' IsDate accepts any date or time text the culture understands; only the time is kept, so
        ' "9:05" becomes "09:05" and a full date-time keeps just its hour and minute.
        If IsDate(Target.Text) Then
            Target.Text = gstrFncFormatTime(CDate(Target.Text))
        Else
            ' Unlike the numeric checks, an empty box also ends up here, so a blank time shows the
            ' message and becomes "00:00".
            MsgBox("時刻を入力して下さい。", MsgBoxStyle.Exclamation)
            Target.Text = "00:00"
        End If
    End Sub

    '------------------------------------------------------------------------------------------------
    '   機能：数値入力のチェック(圧力:整数)。数値でない場合は "0" にする。空欄はそのまま
    '------------------------------------------------------------------------------------------------
    Public Sub gSubLeaveCheckNumeric(ByVal Target As TextBox)
        ' Decimals 0 rounds to a whole number, so "12.5" gives 13 and then "13", and "7.0" gives
        ' "7".
        mSubLeaveCheckNumeric(Target, 0)
    End Sub

    '------------------------------------------------------------------------------------------------
    '   機能：数値入力のチェック(深度・時間・温度など:小数1桁)
    '------------------------------------------------------------------------------------------------
    Public Sub gSubLeaveCheckNumericV9(ByVal Target As TextBox)
        ' Decimals 1 keeps one place, so "18.25" gives 18.3 and then "18.3", and "10.0" gives
        ' "10".
        mSubLeaveCheckNumeric(Target, 1)
    End Sub

    Private Sub mSubLeaveCheckNumeric(ByVal Target As TextBox, ByVal Decimals As Integer)
        ' Leaving a blank box blank keeps optional fields empty instead of forcing them to 0.
        If Target.Text = "" Then
            Exit Sub
        End If
        If IsNumeric(Target.Text) Then
            ' AwayFromZero rounds halves outward (2.5 to 3, -2.5 to -3) instead of the default
            ' to-even rounding that would give 2; gstrFncFormatNumeric then drops trailing zeros.
            Target.Text = gstrFncFormatNumeric(Math.Round(CDec(Target.Text), Decimals, MidpointRounding.AwayFromZero))
        Else
            MsgBox("数値を入力して下さい。", MsgBoxStyle.Exclamation)
            ' Invalid text is replaced rather than kept, so after leaving the box it holds either
            ' nothing or a number.
            Target.Text = "0"
        End If
    End Sub

    '------------------------------------------------------------------------------------------------
    '   機能：コンボボックスでキーの項目を選択する(項目はキーの順に並んでいる)。キーがなければ未選択
    '------------------------------------------------------------------------------------------------
    Public Sub gSubSelectComboBox(ByVal Target As ComboBox, ByVal Key As String, ByVal List As NameValueCollection)
        ' This works only while the combo items were added in the same order as List's keys; a
        ' missing key gives -1, and setting SelectedIndex to -1 clears the selection. AllKeys has
        ' one entry per distinct key because NameValueCollection merges repeated keys.
        Target.SelectedIndex = Array.IndexOf(List.AllKeys, Key)
    End Sub

    '------------------------------------------------------------------------------------------------
    '   機能：コンボボックスで選択中の項目のキー。未選択は 0
    '------------------------------------------------------------------------------------------------
    Public Function gintFncSelectComboBoxKey(ByVal Target As ComboBox, ByVal List As NameValueCollection) As Integer
        ' No selection returns 0, the same value as a real key of 0, so callers cannot tell the
        ' two apart.
        If Target.SelectedIndex = -1 Then
            Return 0
        End If
        ' The key at the selected position goes through CInt, so every key in List must be numeric
        ' text or this throws.
        Return CInt(List.GetKey(Target.SelectedIndex))
    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：チェックされている項目のキーの一覧
    '------------------------------------------------------------------------------------------------
    Public Function garrFncSelectCheckdListBoxKey(ByVal Target As CheckedListBox, ByVal List As NameValueCollection) As ArrayList
        Dim arrKey As New ArrayList
        ' CheckedIndices lists positions in ascending order, so keys come back in list order as
        ' the strings stored in List, not converted to numbers.
        For Each intIndex As Integer In Target.CheckedIndices
            arrKey.Add(List.GetKey(intIndex))
        Next
        Return arrKey
    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：キー一覧(DBの数値または文字列)にある項目をチェックする
    '------------------------------------------------------------------------------------------------
    Public Sub gSubSelectCheckedListBox(ByVal Target As CheckedListBox, ByVal Keys As ArrayList, ByVal List As NameValueCollection)
        For Each objKey As Object In Keys
            ' CStr lets a numeric key from the database, such as Integer 3, match the string key
            ' "3"; keys not in List are skipped, and nothing is unchecked, so earlier checks stay.
            Dim intIndex As Integer = Array.IndexOf(List.AllKeys, CStr(objKey))
            If intIndex <> -1 Then
                Target.SetItemChecked(intIndex, True)
            End If
        Next
    End Sub

    '------------------------------------------------------------------------------------------------
    '   機能：Tag が LogId の行を選択して表示する
    '------------------------------------------------------------------------------------------------
    Public Sub gSubListViewSelect(ByVal Target As ListView, ByVal LogId As Integer)
        For Each objItem As ListViewItem In Target.Items
            ' Tag must convert with CInt, and an item with no Tag counts as 0; only the first
            ' match is selected, and other selected items are not deselected here.
            If CInt(objItem.Tag) = LogId Then
                objItem.Selected = True
                objItem.Focused = True
                ' EnsureVisible scrolls the list so the chosen row is on screen; if no item
                ' matches, nothing changes.
                objItem.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    '------------------------------------------------------------------------------------------------
    '   機能：リストビューの全項目のテキスト(写真のパス)
    '------------------------------------------------------------------------------------------------
    Public Function garrFncListViewItem(ByVal Target As ListView) As ArrayList
        Dim arrText As New ArrayList
        For Each objItem As ListViewItem In Target.Items
            ' Only each item's main text is collected; subitems and Tag are ignored, and the order
            ' follows Items.
            arrText.Add(objItem.Text)
        Next
        Return arrText
    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：縦横比を保って縮小し、白地の中央に置いたサムネイル
    '------------------------------------------------------------------------------------------------
    Public Function gimgFncCreateThumbnail(ByVal Source As Image, ByVal Width As Integer, ByVal Height As Integer) As Image
        Dim bmpThumbnail As New Bitmap(Width, Height)
        ' The smaller ratio makes the image fit both ways: 400×300 into 100×100 gives min(0.25,
        ' 0.333) = 0.25, so it is drawn at 100×75 with y = (100 − 75) \ 2 = 12. A source smaller
        ' than the box gets a ratio above 1 and is enlarged.
        Dim dblScale As Double = Math.Min(Width / Source.Width, Height / Source.Height)
        Dim intWidth As Integer = CInt(Source.Width * dblScale)
        Dim intHeight As Integer = CInt(Source.Height * dblScale)
        ' Using disposes only the Graphics; the returned bitmap belongs to the caller, and Source
        ' is left as it is.
        Using g As Graphics = Graphics.FromImage(bmpThumbnail)
            g.Clear(Color.White)
            g.DrawImage(Source, (Width - intWidth) \ 2, (Height - intHeight) \ 2, intWidth, intHeight)
        End Using
        Return bmpThumbnail
    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：地図リンク "...?ll=緯度,経度..." の緯度・経度。ない場合は 0
    '------------------------------------------------------------------------------------------------
    Public Function gdblFncLatitude(ByVal MapUrl As String) As Double
        ' In the pattern in mdblFncMapPosition, group 1 is the first number after ll= and group 2
        ' is the second.
        Return mdblFncMapPosition(MapUrl, 1)
    End Function

    Public Function gdblFncLongitude(ByVal MapUrl As String) As Double
        Return mdblFncMapPosition(MapUrl, 2)
    End Function

    Private Function mdblFncMapPosition(ByVal MapUrl As String, ByVal Group As Integer) As Double
        ' MapUrl & "" turns Nothing into an empty string, so Regex.Match is never given Nothing.
        ' The ll= must follow ? or &, so "?z=3&ll=12.5,-45.25" gives 12.5 and -45.25, while
        ' "?all=1,2" does not match.
        Dim objMatch As Match = Regex.Match(MapUrl & "", "[?&]ll=([-+]?[0-9.]+),([-+]?[0-9.]+)")
        If objMatch.Success Then
            ' InvariantCulture makes '.' the decimal mark whatever the system culture, which
            ' matches how the numbers appear in the link.
            Return Double.Parse(objMatch.Groups(Group).Value, Globalization.CultureInfo.InvariantCulture)
        End If
        ' A link with no ll= parameter gives 0, the same as a real position at 0, so 0 also stands
        ' for no position.
        Return 0
    End Function

    '------------------------------------------------------------------------------------------------
    '   機能：URL・ファイルを既定のプログラムで開く(Unix では xdg-open に渡す)
    '------------------------------------------------------------------------------------------------
    Public Sub gSubProcessStart(ByVal Target As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' The target is wrapped in double quotes so a path with spaces reaches xdg-open as one
            ' argument, and UseShellExecute False starts xdg-open directly as a program.
            Dim objStartInfo As New ProcessStartInfo("xdg-open", """" & Target & """")
            objStartInfo.UseShellExecute = False
            Process.Start(objStartInfo)
        Else
            Process.Start(Target)
        End If
    End Sub

End Module
