' Shows a save-file dialog that lists one folder's subfolders and matching files and returns the
' chosen path in FileName. Load splits Filter into the kind combo box; every change of filter or
' folder then calls ListSort. ListSort reads the folder, asks the shell in coredll for type names
' and icons, builds the cached item lists, sorts them with ListViewHeaderComparer and refills the
' list view. The comparer reads the shared m_columnIndex and m_order, so ListSort must set both
' before each Sort call. SetProcess adds the extension, asks before overwriting and closes the
' form.
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class NewSaveFileDialog
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Orders list items by the text of one column, chosen through the shared fields m_columnIndex
    ''' and m_order rather than through its own state.
    ''' </summary>
    Public Class ListViewHeaderComparer
        Implements IComparer(Of ListViewItem)
        Public Function Compare(ByVal x As System.Windows.Forms.ListViewItem, _
                                ByVal y As System.Windows.Forms.ListViewItem) As Integer _
        Implements System.Collections.Generic.IComparer(Of System.Windows.Forms.ListViewItem).Compare
            Dim stringX As String
            Dim stringY As String
            ' 比較に用いる文字列を取得する
            If NewSaveFileDialog.m_columnIndex = 2 Then
                stringX = x.SubItems(NewSaveFileDialog.m_columnIndex).Text + x.SubItems(0).Text
                stringY = y.SubItems(NewSaveFileDialog.m_columnIndex).Text + y.SubItems(0).Text
            Else
                stringX = x.SubItems(NewSaveFileDialog.m_columnIndex).Text
                stringY = y.SubItems(NewSaveFileDialog.m_columnIndex).Text
            End If
            ' Order 0 is ascending. Any other value negates the culture-aware string comparison to
            ' give descending order.
            If NewSaveFileDialog.m_order = 0 Then
                Return stringX.CompareTo(stringY)
            Else
                Return stringX.CompareTo(stringY) * -1
            End If
        End Function
    End Class

    Public Sub New()
        MyBase.New()

        ' フォーム デザイナ サポートに必要です。
        '
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加してください

    End Sub

    ''' <summary>
    ''' Fills SHFILEINFO with the shell's type name and, when the icon flags are given, an icon
    ''' handle for a path.
    ''' </summary>
    Private Declare Ansi Function SHGetFileInfo Lib "coredll.dll" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr

    Private Const SHGFI_TYPENAME As Integer = &H400
    Private Const SHGFI_ICON As Integer = &H100
    Private Const SHGFI_SMALLICON As Integer = &H1
    Private Const SHGFI_LARGEICON As Integer = &H0

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Private Structure SHFILEINFO
        Public hIcon As IntPtr
        Public iIcon As Integer
        Public dwAttributes As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> _
        Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> _
        Public szTypeName As String
    End Structure

    <DllImport("coredll.dll")> _
    Private Shared Function DestroyIcon(ByVal handle As IntPtr) As Boolean
    End Function

#Region " Public Members "
    ''' <summary>
    ''' The caller sets this to the starting file or folder and reads it back after the form closes
    ''' as the chosen full path.
    ''' </summary>
    Public FileName As String
    Public FileName_initial As String
    ''' <summary>
    ''' Pairs of "description|pattern" joined by "|", such as "Text(*.txt)|*.txt".
    ''' </summary>
    Public Filter As String
    ''' <summary>
    ''' Index into the description list that is selected on load. It is updated whenever the user
    ''' picks another kind.
    ''' </summary>
    Public Filter_SelectNo As Integer
    ''' <summary>
    ''' When True, the fixed images of ImageList2 are used instead of fetching one shell icon per
    ''' entry.
    ''' </summary>
    Public SimpleIcon As Boolean
#End Region
#Region " Private Members "
    ''' <summary>
    ''' Holds the patterns (every second part of Filter), so at most 11 pairs fit.
    ''' </summary>
    Private Filter_kind(10) As String
    ''' <summary>
    ''' The extension of the selected pattern without the dot, or "*" for all files.
    ''' </summary>
    Private Filter_kind_str As String
    Private DirName As String
    Private FileName_select As String
    Private DirName_select As String
    ''' <summary>
    ''' True only while Load runs. In that window ListSort records which file to preselect and the
    ''' name box gets its initial text.
    ''' </summary>
    Private FileDirName_select_initial As Boolean
    Private sort_name As Boolean
    Private TextBox_name_initial As String
    Private SetProcess_action As Boolean
    ''' <summary>
    ''' 0 lists folders before files, 1 lists files before folders. Each column click toggles it
    ''' together with sort_order.
    ''' </summary>
    Private position_dir As Integer
    Private sort_columnIndex As Integer
    Private sort_order As Integer
    ''' <summary>
    ''' Cached folder and file rows. They are rebuilt from disk unless ListSort_proc asks ListSort
    ''' to re-sort the cached rows.
    ''' </summary>
    Private List_work_dir As New List(Of ListViewItem)
    Private List_work_file As New List(Of ListViewItem)
    Private DirItemNum As Integer
    Private FileItemNum As Integer
    Private ListSort_proc As Boolean
    ''' <summary>
    ''' Shared because the comparer has no link to the form instance. Only one sort can use them at
    ''' a time.
    ''' </summary>
    Private Shared m_columnIndex As Integer
    Private Shared m_order As Integer
    Private nIndex As Object = 0
#End Region


#Region " イベント "

    Private Sub NewSaveFileDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                       Handles MyBase.Load
        Dim delimiter_chars As Char()
        Dim delimiter_char As String = "|"

        delimiter_chars = delimiter_char.ToCharArray()

        ListView_file.Items.Clear()
        ImageList1.Images.Clear()

        ' Both the combo box selection below and the explicit ListSort call run with this flag
        ' set, so the initial file gets selected.
        FileDirName_select_initial = True
        ComboBox_kind.Items.Clear()
        If Filter = "" Then
            Filter = "すべてのファイル(*.*)|*.*"
            Filter_SelectNo = 0
        End If

        Dim kindIndex As Integer, partCount As Integer
        ' Parts at even positions are descriptions for the combo box and parts at odd positions
        ' are patterns, e.g. "A|*.a|B|*.b" gives "A","B" and "*.a","*.b".
        For Each part As String In Filter.Split(delimiter_chars)
            If partCount Mod 2 = 1 Then
                Filter_kind(kindIndex) = part
                kindIndex += 1
            Else
                ComboBox_kind.Items.Add(part)
            End If
            partCount += 1
        Next

        FileName_initial = FileName
        ' The text after the last "\" becomes the default name, e.g. "\Docs\memo.txt" gives
        ' "memo.txt", and "\Docs\" gives "".
        TextBox_name_initial = Microsoft.VisualBasic.Right(FileName, Len(FileName) - InStrRev(FileName, "\"))
        If Microsoft.VisualBasic.Right(FileName, 1) = "\" Then
            FileName = Microsoft.VisualBasic.Left(FileName, Len(FileName) - 1)
        End If
        If FileName = "" Then
            FileName = "\"
        End If
        ' This runs before ListSort because Filter_kind_str, which ListSort filters on, is set in
        ' the combo box's SelectedIndexChanged handler.
        ComboBox_kind.SelectedIndex = Filter_SelectNo
        ListSort()
        FileDirName_select_initial = False
    End Sub


    Private Sub ListView_file_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView_file.ColumnClick
        ' Any column click flips both the direction and which group comes first, so descending
        ' order also puts files above folders.
        If position_dir = 0 Then
            position_dir = 1
            sort_order = 1
        Else
            position_dir = 0
            sort_order = 0
        End If
        sort_columnIndex = e.Column
        ListSort()
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds or re-sorts the listing for FileName, sets the header arrows, and on the first load
    ''' selects the file named in FileName.
    ''' </summary>
    Private Sub ListSort()
        Dim comparer As New ListViewHeaderComparer()
        Dim itemIndex As Integer = 0
        Dim icon_count As Integer = 0
        Dim selectIndex As Integer = 0

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ListView_file.Items.Clear()
        If ListSort_proc = False Then
            DirItemNum = 0
            FileItemNum = 0
            List_work_dir.Clear()
            List_work_file.Clear()
            ' FileName may be a folder or a file. For a file its parent is used, e.g.
            ' "\Docs\a.txt" gives "\Docs". A file at the root gives "", which becomes "\".
            If System.IO.Directory.Exists(FileName) Then
                DirName = FileName
            Else
                DirName = Microsoft.VisualBasic.Left(FileName, InStrRev(FileName, "\") - 1)
            End If
            If DirName = "" Then
                DirName = "\"
            End If

            If FileDirName_select_initial Then
                If System.IO.File.Exists(FileName) Then
                    FileName_select = Path.GetFileName(FileName).ToString
                Else
                    FileName_select = ""
                End If
                DirName_select = DirName
            End If

            TextBox_dir.Text = DirName

            ImageList1.Images.Clear()

            ' icon_count counts every row in the order added, which is also the order icons go
            ' into the freshly cleared ImageList1, so it stays a valid image index.
            If SimpleIcon = False Then
                ListView_file.SmallImageList = ImageList1
            Else
                ListView_file.SmallImageList = ImageList2
            End If

            Dim extStr As String
            Dim extSW As Boolean
            For Each dirPath As String In System.IO.Directory.GetDirectories(DirName)
                Dim listitem_dir As New ListViewItem
                Dim di As New System.IO.DirectoryInfo(dirPath)
                Dim shellInfo1 As New SHFILEINFO
                ' Pre-filling 80 characters gives the marshalled type-name buffer its full size
                ' before the shell writes into it.
                shellInfo1.szTypeName = New String(vbNullChar, 80)
                If SimpleIcon = False Then
                    SHGetFileInfo(dirPath, 0, shellInfo1, Marshal.SizeOf(shellInfo1), SHGFI_TYPENAME Or SHGFI_ICON Or SHGFI_SMALLICON)
                    ' The handle is destroyed only after its image has been added to the list.
                    ImageList1.Images.Add(Icon.FromHandle(shellInfo1.hIcon))
                    listitem_dir.ImageIndex = icon_count
                    DestroyIcon(shellInfo1.hIcon)
                Else
                    SHGetFileInfo(dirPath, 0, shellInfo1, Marshal.SizeOf(shellInfo1), SHGFI_TYPENAME)
                    listitem_dir.ImageIndex = 0
                End If
                listitem_dir.Text = Path.GetFileName(dirPath).ToString
                ' Subitems are 1 creation time, 2 type, 3 size text, 4 padded byte count, 5 "1"
                ' for a folder or "2" for a file. Other handlers read index 5 to tell the two
                ' apart.
                listitem_dir.SubItems.Add(di.CreationTime)
                listitem_dir.SubItems.Add(shellInfo1.szTypeName)
                listitem_dir.SubItems.Add("")
                listitem_dir.SubItems.Add("")
                listitem_dir.SubItems.Add("1")
                List_work_dir.Add(listitem_dir)
                DirItemNum += 1
                icon_count += 1
            Next

            For Each filePath As String In System.IO.Directory.GetFiles(DirName)
                extSW = False
                ' "*" lists every file. Otherwise the text after the last "." must equal the
                ' pattern in any letter case. A name with no "." is compared as a whole.
                If Filter_kind_str = "*" Then
                    extSW = True
                Else
                    extStr = Microsoft.VisualBasic.Right(filePath, Len(filePath) - InStrRev(filePath, "."))
                    If StrComp(Filter_kind_str, extStr, CompareMethod.Text) = 0 Then
                        extSW = True
                    End If
                End If
                If extSW Then
                    Dim listitem_file As New ListViewItem
                    Dim fi As New System.IO.FileInfo(filePath)
                    Dim shellInfo1 As New SHFILEINFO
                    shellInfo1.szTypeName = New String(vbNullChar, 80)
                    If SimpleIcon = False Then
                        SHGetFileInfo(filePath, 0, shellInfo1, Marshal.SizeOf(shellInfo1), SHGFI_TYPENAME Or SHGFI_ICON Or SHGFI_SMALLICON)
                        ImageList1.Images.Add(Icon.FromHandle(shellInfo1.hIcon))
                        listitem_file.ImageIndex = icon_count
                        DestroyIcon(shellInfo1.hIcon)
                    Else
                        SHGetFileInfo(filePath, 0, shellInfo1, Marshal.SizeOf(shellInfo1), SHGFI_TYPENAME)
                        listitem_file.ImageIndex = 1
                    End If
                    listitem_file.Text = Path.GetFileName(filePath).ToString
                    listitem_file.SubItems.Add(fi.CreationTime)
                    ' When the shell reports this "unknown type" text, the file's extension is
                    ' shown as its kind instead.
                    If shellInfo1.szTypeName = "種類不明" Then
                        listitem_file.SubItems.Add(Microsoft.VisualBasic.Right(filePath, Len(filePath) - InStrRev(filePath, ".")))
                    Else
                        listitem_file.SubItems.Add(shellInfo1.szTypeName)
                    End If
                    Dim file_size As Integer
                    file_size = fi.Length
                    Dim strKB As String
                    ' Sizes below 1024 show bytes, e.g. "500B". Below 102400 one truncated decimal
                    ' of KB is shown. From there on whole KB are shown, e.g. 204800 gives "200KB".
                    If file_size >= 1024 Then
                        If file_size < 102400 Then
                            Dim num_KB1 As String
                            Dim num_KB2 As String
                            num_KB1 = file_size \ 1024
                            ' Ten times the remainder over 1024 gives a tenths digit of 0 to 9,
                            ' truncated, e.g. 1536 bytes gives 1 and 5120 \ 1024 = 5, so "1.5KB".
                            num_KB2 = (file_size Mod 1024) * 10 \ 1024
                            strKB = num_KB1 + "." + num_KB2 + "KB"
                        Else
                            Dim num_KB As String
                            num_KB = file_size \ 1024
                            strKB = num_KB + "KB"
                        End If
                    Else
                        strKB = file_size & "B"
                    End If
                    listitem_file.SubItems.Add(strKB)
                    Dim strSize As String
                    Dim strSizePad As String
                    strSize = fi.Length
                    ' Left-padding to 10 characters makes the string comparison follow numeric
                    ' order, since a space sorts before any digit, e.g. "       500" before "
                    ' 1536".
                    strSizePad = strSize.PadLeft(10, " ")
                    listitem_file.SubItems.Add(strSizePad)
                    listitem_file.SubItems.Add("2")
                    icon_count += 1
                    List_work_file.Add(listitem_file)
                    FileItemNum += 1
                End If
            Next
        Else
            ' The cached rows are reused and the flag is cleared, so the next call rereads the
            ' folder.
            ListSort_proc = False
        End If
        ' ソート対象の列がサイズなら　フォルダは名前の昇順で並べる
        If sort_columnIndex = 3 Then
            m_order = 0
            m_columnIndex = 0
        Else
            m_order = sort_order
            m_columnIndex = sort_columnIndex
        End If

        '並び替え
        List_work_dir.Sort(comparer)

        ' ソート対象の列がサイズなら　ファイルは桁をそろえたサイズ列で並べる
        If sort_columnIndex = 3 Then
            m_order = sort_order
            m_columnIndex = 4
        End If

        '並び替え
        List_work_file.Sort(comparer)

        ' Only the sorted column shows an arrow, ▲ for ascending and ▼ for descending. The others
        ' get padding spaces only.
        If sort_columnIndex = 0 Then
            If sort_order = 0 Then
                Column_name.Text = "名前" + "　" + "▲"
            Else
                Column_name.Text = "名前" + "　" + "▼"
            End If
            Column_date.Text = "日付　　"
            Column_kind.Text = "種類　　"
            Column_size.Text = "サイズ　　"
        End If

        If sort_columnIndex = 1 Then
            If sort_order = 0 Then
                Column_date.Text = "日付　▲"
            Else
                Column_date.Text = "日付　▼"
            End If
            Column_name.Text = "名前　　"
            Column_kind.Text = "種類　　"
            Column_size.Text = "サイズ　　"
        End If

        If sort_columnIndex = 2 Then
            If sort_order = 0 Then
                Column_kind.Text = "種類　▲"
            Else
                Column_kind.Text = "種類　▼"
            End If
            Column_name.Text = "名前　　"
            Column_date.Text = "日付　　"
            Column_size.Text = "サイズ　　"
        End If

        If sort_columnIndex = 3 Then
            If sort_order = 0 Then
                Column_size.Text = "サイズ　▲"
            Else
                Column_size.Text = "サイズ　▼"
            End If
            Column_name.Text = "名前　　"
            Column_date.Text = "日付　　"
            Column_kind.Text = "種類　　"
        End If

        ListView_file.BeginUpdate()
        ' itemIndex advances only during the initial load, so selectIndex is the list position of
        ' the file to preselect. For example, 2 folders then files "a","b" with "b" wanted gives
        ' 3.
        If position_dir = 0 Then
            For Index As Integer = 0 To DirItemNum - 1
                ListView_file.Items.Add(List_work_dir(Index))
                itemIndex += 1
            Next
            For Index As Integer = 0 To FileItemNum - 1
                ListView_file.Items.Add(List_work_file(Index))
                If FileDirName_select_initial Then
                    If FileName_select <> "" Then
                        If FileName_select = List_work_file(Index).Text Then
                            selectIndex = itemIndex
                        End If
                    End If
                    itemIndex += 1
                End If
            Next
        Else
            For Index As Integer = 0 To FileItemNum - 1
                ListView_file.Items.Add(List_work_file(Index))
                If FileDirName_select_initial Then
                    If FileName_select <> "" Then
                        If FileName_select = List_work_file(Index).Text Then
                            selectIndex = itemIndex
                        End If
                    End If
                    itemIndex += 1
                End If
            Next
            For Index As Integer = 0 To DirItemNum - 1
                ListView_file.Items.Add(List_work_dir(Index))
            Next
        End If
        ListView_file.EndUpdate()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' When nothing matched, selectIndex stays 0 and the first row is selected. The bound check
        ' skips selection when the list is empty.
        If FileDirName_select_initial AndAlso selectIndex < ListView_file.Items.Count Then
            ListView_file.Items.Item(selectIndex).Selected() = True
            ListView_file.Items.Item(selectIndex).Focused() = True
        End If
    End Sub

    Private Sub mnuUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUp.Click
        ' Cuts the last path level, e.g. "\A\B" gives "\A". "\A" and "\" both give "", which
        ' becomes the root "\", so going up stops at the root.
        DirName = Microsoft.VisualBasic.Left(DirName, InStrRev(DirName, "\") - 1)
        If DirName = "" Then
            DirName = "\"
        End If
        ' ListSort derives the folder from FileName, so FileName must point at the new folder.
        FileName = DirName
        ListSort()
    End Sub

    ''' <summary>
    ''' Commits the typed name only when it is not blank. The untrimmed text is used for the path.
    ''' </summary>
    Private Sub SetProcess()
        If TextBox_name.Text.Trim <> "" Then
            Dim txt_work As String
            Dim txt_work_name As String
            If Filter_kind_str = "*" Then
                '拡張子にワイルドカードを選んでいる場合　入力されたテキストをそのまま使用する
                txt_work_name = TextBox_name.Text
            Else
                'テキストから拡張子を取得し　選択されている拡張子が一致していればそのまま　不一致なら選択されている拡張子を加える
                'テキスト中で拡張子が複数存在していた場合　正しく動作しないかも
                If StrComp(Filter_kind_str, Microsoft.VisualBasic.Right(TextBox_name.Text, Len(TextBox_name.Text) - InStrRev(TextBox_name.Text, ".")), CompareMethod.Text) = 0 Then
                    ' The comparison ignores letter case, so "memo.TXT" is kept as typed under
                    ' "txt", while "memo" becomes "memo.txt".
                    txt_work_name = TextBox_name.Text
                Else
                    txt_work_name = TextBox_name.Text + "." + Filter_kind_str
                End If
            End If
            ' At the root, the separator is not doubled.
            If DirName = "\" Then
                txt_work = "\" + txt_work_name
            Else
                txt_work = DirName + "\" + txt_work_name
            End If
            If System.IO.File.Exists(txt_work) Then
                ' The default button is No, so pressing Enter does not overwrite. Any answer but
                ' Yes leaves the dialog open.
                Dim ret As DialogResult = MessageBox.Show("このファイルは既に存在します。置き換えますか?", "保存", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2)
                If ret <> DialogResult.Yes Then
                    Exit Sub
                End If
                FileName = txt_work
                Me.Close()
            Else
                FileName = txt_work
                Me.Close()
            End If
        End If
    End Sub

    Private Sub ComboBox_kind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_kind.SelectedIndexChanged
        ' The pattern's text after its last "." becomes the filter, e.g. "*.txt" gives "txt" and
        ' "*.*" gives "*".
        Filter_kind_str = Filter_kind(ComboBox_kind.SelectedIndex)
        Filter_kind_str = Microsoft.VisualBasic.Right(Filter_kind_str, Len(Filter_kind_str) - InStrRev(Filter_kind_str, "."))
        Filter_SelectNo = ComboBox_kind.SelectedIndex
        ListSort()
        ListView_file.Focus()
    End Sub

    Private Sub ListView_file_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView_file.SelectedIndexChanged
        Try
            ' Only file rows copy their name into the name box. Folder rows leave it unchanged.
            ' The empty Catch absorbs the exception raised when no item is selected, as happens
            ' when the selection is cleared.
            If ListView_file.Items.Item(ListView_file.SelectedIndices.Item(0)).SubItems(5).Text = "2" Then
                TextBox_name.Text = ListView_file.Items.Item(ListView_file.SelectedIndices.Item(0)).Text
            End If
        Catch
        End Try
        ' During the initial load, a name box that is still empty gets the name taken from the
        ' starting FileName.
        If FileDirName_select_initial Then
            If TextBox_name.Text = "" Then
                TextBox_name.Text = TextBox_name_initial
            End If
        End If

    End Sub

    ''' <summary>
    ''' Activating a folder opens it. Activating a file saves, using the name box that was filled
    ''' when the row was selected.
    ''' </summary>
    Private Sub ListView_file_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView_file.ItemActivate
        SetProcess_action = False
        If DirName = "\" Then
            FileName = "\" + ListView_file.Items.Item(ListView_file.SelectedIndices.Item(0)).Text
        Else
            FileName = DirName + "\" + ListView_file.Items.Item(ListView_file.SelectedIndices.Item(0)).Text
        End If

        ' For a folder, FileName now names an existing directory, so ListSort lists it.
        If ListView_file.Items.Item(ListView_file.SelectedIndices.Item(0)).SubItems(5).Text = "1" Then
            DirName = FileName
            ListSort()
        Else
            SetProcess_action = True
            SetProcess()
        End If

        SetProcess_action = False
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        SetProcess()
    End Sub

    Private Sub NewSaveFileDialog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ListView_file.Items.Clear()
        ImageList1.Images.Clear()
    End Sub

    Private Sub NewSaveFileDialog_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Up Then

        End If

        If e.KeyCode = Keys.Down Then

        End If

        If e.KeyCode = Keys.Left Then

        End If

        If e.KeyCode = Keys.Right Then

        End If

        ' Enter saves only while the name box has focus, so Enter in the list is left to
        ' ItemActivate.
        If e.KeyCode = Keys.Enter Then
            If TextBox_name.Focused Then
                SetProcess()
            End If
        End If
    End Sub
End Class
