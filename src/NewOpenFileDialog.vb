' Implements a file-open dialog form for a Windows CE device, with shell calls going to
' coredll.dll. It lists the folders and files of one directory in a ListView with name, date, type
' and size columns. Load splits the caller's Filter string into descriptions and patterns, and the
' kind combo box reduces the chosen pattern to a bare extension in Filter_kind_str. ListSort is
' the central routine: it scans the directory into two cached lists, sorts them with
' ListViewHeaderComparer, which reads its column and direction from shared fields, and refills the
' ListView. Column clicks re-sort the cached lists without rescanning, activating a folder or the
' up menu moves to another directory, and activating a file closes the form with its full path
' left in FileName.
Imports System.IO
Imports System.Runtime.InteropServices

Public Class NewOpenFileDialog

    ''' <summary>
    ''' Works both ways: on entry it is the starting folder or file, and after a file is activated
    ''' it holds that file's full path for the caller.
    ''' </summary>
    Public FileName As String
    Public FileName_initial As String
    Public Filter As String
    ''' <summary>
    ''' Index of the description/pattern pair shown first; the combo box updates it, so the caller
    ''' can read back the last choice.
    ''' </summary>
    Public Filter_SelectNo As Integer
    ''' <summary>
    ''' When True, the fixed two-image ImageList2 is used (image 0 for folders, 1 for files) and no
    ''' shell icons are fetched.
    ''' </summary>
    Public SimpleIcon As Boolean
    ''' <summary>
    ''' Holds the pattern half of each Filter pair, 11 slots, filled in order by Load.
    ''' </summary>
    Private Filter_kind(10) As String
    Private Filter_kind_str As String
    Private DirName As String
    Private FileName_select As String
    Private DirName_select As String
    ''' <summary>
    ''' True only while Load runs, so ListSort remembers and pre-selects the starting file only on
    ''' the first listing.
    ''' </summary>
    Private FileDirName_select_initial As Boolean
    Dim sort_name As Boolean
    ''' <summary>
    ''' 0 puts folders before files, 1 puts files first; every column click flips it together with
    ''' sort_order.
    ''' </summary>
    Dim position_dir As Integer
    Dim sort_columnIndex As Integer
    Dim sort_order As Integer
    Dim List_work_dir As New List(Of ListViewItem)
    Dim List_work_file As New List(Of ListViewItem)
    Dim DirItemNum As Integer
    Dim FileItemNum As Integer
    ''' <summary>
    ''' Set by a column click so the next ListSort re-sorts the cached lists instead of rescanning
    ''' the directory; ListSort clears it again.
    ''' </summary>
    Dim ListSort_proc As Boolean

    Private Sub NewOpenFileDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim FieldDelimita As String = "|"
        Dim FieldDelimitaS As Char()
        FieldDelimitaS = FieldDelimita.ToCharArray
        ListView_file.Items.Clear()
        ImageList1.Images.Clear()
        FileDirName_select_initial = True

        ComboBox_kind.Items.Clear()
        If Filter = "" Then
            Filter = "すべてのファイル(*.*)|*.*"
            Filter_SelectNo = 0
        End If
        Dim ii As Integer
        Dim jj As Integer
        Dim Filter_split As String
        ' Filter alternates description and pattern, e.g. "Text|*.txt|All|*.*": even positions
        ' become combo box entries and odd positions become Filter_kind(0), Filter_kind(1), and so
        ' on.
        Dim strs As String() = Filter.Split(FieldDelimitaS)
        For Each Filter_split In strs
            If jj Mod 2 = 1 Then
                Filter_kind(ii) = Filter_split
                ii = ii + 1
            Else
                ComboBox_kind.Items.Add(Filter_split)
            End If
            jj = jj + 1
        Next

        ' The untouched value is kept before a trailing backslash is removed, so "\Temp\" is
        ' listed as "\Temp" and an empty name as the root "\".
        FileName_initial = FileName
        If Microsoft.VisualBasic.Right(FileName, 1) = "\" Then
            FileName = Microsoft.VisualBasic.Left(FileName, Len(FileName) - 1)
        End If
        If FileName = "" Then
            FileName = "\"
        End If
        ' Setting the index raises SelectedIndexChanged, which fills Filter_kind_str and lists the
        ' folder; this must happen before the ListSort below, which reads Filter_kind_str.
        ComboBox_kind.SelectedIndex = Filter_SelectNo
        ListSort()
        FileDirName_select_initial = False
    End Sub

    Private Sub ListView_file_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView_file.ColumnClick
        If position_dir = 0 Then
            position_dir = 1
            sort_order = 1
        Else
            position_dir = 0
            sort_order = 0
        End If
        sort_columnIndex = e.Column
        ' The directory is not read again; only the cached items are re-sorted and redisplayed.
        ListSort_proc = True
        ListSort()
    End Sub

    ''' <summary>
    ''' The comparer keeps no reference to the form, so ListSort passes the column and direction
    ''' through the shared m_columnIndex and m_order before each Sort.
    ''' </summary>
    Class ListViewHeaderComparer
        Implements IComparer(Of ListViewItem)

        Function Compare(ByVal x As ListViewItem, ByVal y As ListViewItem) As Integer Implements IComparer(Of ListViewItem).Compare
            Dim s1 As String
            Dim s2 As String

            ' For the type column, the name is appended to the type text, so items of the same
            ' type end up ordered by name.
            If NewOpenFileDialog.m_columnIndex = 2 Then
                s1 = x.SubItems(NewOpenFileDialog.m_columnIndex).Text + x.SubItems(0).Text
                s2 = y.SubItems(NewOpenFileDialog.m_columnIndex).Text + y.SubItems(0).Text
            Else
                s1 = x.SubItems(NewOpenFileDialog.m_columnIndex).Text
                s2 = y.SubItems(NewOpenFileDialog.m_columnIndex).Text
            End If

            ' Order 0 gives ascending culture-aware string order; any other value negates the
            ' result for descending.
            If NewOpenFileDialog.m_order = 0 Then
                Return s1.CompareTo(s2)
            End If
            Return s1.CompareTo(s2) * -1
        End Function
    End Class

    Shared m_columnIndex As Integer
    Shared m_order As Integer
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Private Structure SHFILEINFO
        Public hIcon As IntPtr      '// : icon
        Public iIcon As Integer     '// : icon index
        Public dwAttributes As Integer  '// : SFGAO_ flags
        ''' <summary>
        ''' The fixed sizes, 260 and 80 characters, match the native structure's inline buffers so
        ''' the marshaller copies the strings in place.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
    End Structure

    Const SHGFI_TYPENAME As Integer = &H400          '// get type name
    Const SHGFI_ICON As Integer = &H100          '// get icon 
    Const SHGFI_SMALLICON As Integer = &H1           '// get small icon
    Const SHGFI_LARGEICON As Integer = &H0
    Dim nIndex As Object = 0

    Private Declare Function SHGetFileInfo Lib "coredll.dll" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As Integer) As IntPtr
    <DllImport("coredll.dll", EntryPoint:="DestroyIcon")> _
    Private Shared Function DestroyIcon(ByVal handle As IntPtr) As Boolean
    End Function

    Private Sub ListSort()

        Cursor.Current = Cursors.WaitCursor
        Dim nIndex = 0
        Dim ListSortItem As New ListViewHeaderComparer
        Dim i As Integer
        Dim FileName_selectNo As Integer
        Dim ListMax As Integer
        Dim F_OK_Flag As Boolean
        ListView_file.Items.Clear()
        If ListSort_proc = False Then
            DirItemNum = 0
            FileItemNum = 0
            List_work_dir.Clear()
            List_work_file.Clear()
            ' An existing directory is listed as is; otherwise the text before the last backslash
            ' is used, e.g. "\Docs\a.txt" gives "\Docs" and "\a.txt" gives "" and so the root.
            ' FileName is expected to contain a backslash in that case.
            If Directory.Exists(FileName) Then
                DirName = FileName
            Else
                DirName = Microsoft.VisualBasic.Left(FileName, InStrRev(FileName, "\") - 1)
            End If
            If DirName = "" Then
                DirName = "\"
            End If
            If FileDirName_select_initial = True Then
                If System.IO.File.Exists(FileName) Then
                    FileName_select = Path.GetFileName(FileName).ToString
                Else
                    FileName_select = ""
                End If
                DirName_select = DirName
            End If
            TextBox_dir.Text = DirName
            ImageList1.Images.Clear()
            If SimpleIcon = False Then
                ' With shell icons, ImageList1 is rebuilt in the order items are added, so nIndex,
                ' counting folders and then files, is each item's image position.
                ListView_file.SmallImageList = Me.ImageList1
            Else
                ListView_file.SmallImageList = Me.ImageList2
            End If
            Dim Dir As String
            Dim oitem As ListViewItem
            Dim oDir As System.IO.DirectoryInfo
            Dim info As SHFILEINFO
            Dim FileExt As String
            Dim File As String
            Dim Fileinfo As FileInfo
            Dim item_File As ListViewItem
            Dim info_File As SHFILEINFO
            Dim file_length As Int32
            Dim file_dec As String
            Dim file_denum As String
            Dim file_length_str As String
            Dim file_length_str_pad As String
            For Each Dir In System.IO.Directory.GetDirectories(DirName)
                oitem = New ListViewItem
                oDir = New DirectoryInfo(Dir)
                info = New SHFILEINFO()
                info.szTypeName = New String(Chr(0), 80)
                If SimpleIcon = False Then
                    SHGetFileInfo(Dir, 0, info, Marshal.SizeOf(info), _
                      SHGFI_ICON + SHGFI_SMALLICON + SHGFI_TYPENAME)
                    ImageList1.Images.Add(Icon.FromHandle(info.hIcon))
                    oitem.ImageIndex = nIndex
                    ' The shell-created icon handle is released once its image has been added, so
                    ' each entry costs no lasting handle.
                    DestroyIcon(info.hIcon)
                Else
                    SHGetFileInfo(Dir, 0, info, Marshal.SizeOf(info), _
                       SHGFI_TYPENAME)
                    oitem.ImageIndex = 0
                End If
                ' Folder rows carry empty size and byte-count cells and "1" in cell 5;
                ' ItemActivate reads that "1" to tell folders from files.
                oitem.Text = System.IO.Path.GetFileName(Dir).ToString
                oitem.SubItems.Add(CStr(oDir.CreationTime))
                oitem.SubItems.Add(info.szTypeName)
                oitem.SubItems.Add("")
                oitem.SubItems.Add("")
                oitem.SubItems.Add("1")
                List_work_dir.Add(oitem)
                DirItemNum = DirItemNum + 1
                nIndex = nIndex + 1
            Next
            For Each File In System.IO.Directory.GetFiles(DirName)
                F_OK_Flag = False
                ' Filter_kind_str is the text after the last dot of the pattern, so "*.*" gives
                ' "*" and lets every file through. "*.txt" gives "txt", which matches "\a\b.TXT"
                ' because the comparison ignores case. A name with no dot is compared as its whole
                ' path.
                If Filter_kind_str = "*" Then
                    F_OK_Flag = True
                Else
                    FileExt = Microsoft.VisualBasic.Right(File, Len(File) - InStrRev(File, "."))
                    If StrComp(Filter_kind_str, FileExt, CompareMethod.Text) = 0 Then
                        F_OK_Flag = True
                    End If
                End If
                If F_OK_Flag = True Then
                    item_File = New ListViewItem
                    Fileinfo = New FileInfo(File)
                    info_File = New SHFILEINFO()
                    info_File.szTypeName = New String(Chr(0), 80)
                    If SimpleIcon = False Then
                        SHGetFileInfo(File, 0, info_File, Marshal.SizeOf(info_File), _
                           SHGFI_ICON + SHGFI_SMALLICON + SHGFI_TYPENAME)
                        ImageList1.Images.Add(Icon.FromHandle(info_File.hIcon))
                        item_File.ImageIndex = nIndex
                        DestroyIcon(info_File.hIcon)
                    Else
                        SHGetFileInfo(File, 0, info_File, Marshal.SizeOf(info_File), _
                           SHGFI_TYPENAME)
                        item_File.ImageIndex = 1
                    End If
                    item_File.Text = System.IO.Path.GetFileName(File).ToString
                    item_File.SubItems.Add(CStr(Fileinfo.CreationTime))
                    ' When the shell returns that fixed type text, the file's extension is shown
                    ' as its type instead.
                    If info_File.szTypeName = "種類不明" Then
                        item_File.SubItems.Add(Microsoft.VisualBasic.Right(File, Len(File) - InStrRev(File, ".")))
                    Else
                        item_File.SubItems.Add(info_File.szTypeName)
                    End If
                    file_length = CInt(Fileinfo.Length)
                    ' Under 1024 bytes shows plain bytes, e.g. "700B". From 1024 to 102399 bytes
                    ' shows one decimal, and from 102400 bytes on shows whole kilobytes, e.g.
                    ' 204800 gives "200KB".
                    If file_length >= 1024 Then
                        If file_length < 1024 * 100 Then
                            file_dec = CStr(file_length \ 1024)
                            ' This gives one truncated tenth, from 0 to 9 because 10230 \ 1024 = 9.
                            ' For example, 1536 bytes gives 1 and 5120 \ 1024 = 5, so the text is
                            ' "1.5KB".
                            file_denum = CStr((file_length Mod 1024) * 10 \ 1024)
                            file_length_str = file_dec & "." & file_denum & "KB"
                        Else
                            file_dec = CStr(file_length \ 1024)
                            file_length_str = file_dec & "KB"
                        End If
                    Else
                        file_length_str = CStr(file_length) & "B"
                    End If
                    item_File.SubItems.Add(file_length_str)
                    file_length_str = CStr(Fileinfo.Length)
                    ' The raw length, right-aligned to 10 characters, goes in hidden cell 4, so
                    ' text comparison orders sizes by number: "       999" sorts before "
                    ' 1000" because a space sorts before a digit.
                    file_length_str_pad = file_length_str.PadLeft(10)
                    item_File.SubItems.Add(file_length_str_pad)
                    ' Files carry "2" in cell 5, which ItemActivate treats as "not a folder" and
                    ' closes on.
                    item_File.SubItems.Add("2")
                    nIndex = nIndex + 1
                    List_work_file.Add(item_File)
                    FileItemNum = FileItemNum + 1
                End If
            Next
        Else
            ListSort_proc = False
        End If

        ' Folders have no size, so for the size column they are always sorted by name ascending,
        ' while files are sorted by the padded byte count in cell 4 in the chosen direction.
        If sort_columnIndex = 3 Then
            m_order = 0
            m_columnIndex = 0
        Else
            m_order = sort_order
            m_columnIndex = sort_columnIndex
        End If
        List_work_dir.Sort(ListSortItem)
        If sort_columnIndex = 3 Then
            m_order = sort_order
            m_columnIndex = 4
        End If
        List_work_file.Sort(ListSortItem)
        ' The sorted column gets ▲ for ascending (order 0) or ▼ for descending, and the other
        ' three headers are reset to their plain text.
        If sort_columnIndex = 0 Then
            If sort_order = 0 Then
                Column_name.Text = "名前　▲"
            Else
                Column_name.Text = "名前　▼"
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

        ' BeginUpdate and EndUpdate stop the ListView from redrawing for each added item.
        ListView_file.BeginUpdate()
        If position_dir = 0 Then
            For i = 0 To DirItemNum - 1
                ListView_file.Items.Add(List_work_dir(i))
                ' ListMax counts the rows already added, so on the first listing FileName_selectNo
                ' becomes the row index of the starting file. If no name matches, it stays 0 and
                ' the first row is selected.
                ListMax = ListMax + 1
            Next
            For i = 0 To FileItemNum - 1
                ListView_file.Items.Add(List_work_file(i))
                If FileDirName_select_initial = True Then
                    If FileName_select <> "" Then
                        If FileName_select = List_work_file(i).Text Then
                            FileName_selectNo = ListMax
                        End If
                    End If
                    ListMax = ListMax + 1
                End If
            Next
        Else
            ' Files come first here, so ListMax counts only file rows, which are also the first
            ' rows in the view.
            For i = 0 To FileItemNum - 1
                ListView_file.Items.Add(List_work_file(i))
                If FileDirName_select_initial = True Then
                    If FileName_select <> "" Then
                        If FileName_select = List_work_file(i).Text Then
                            FileName_selectNo = ListMax
                        End If
                    End If
                    ListMax = ListMax + 1
                End If
            Next
            For i = 0 To DirItemNum - 1
                ListView_file.Items.Add(List_work_dir(i))
            Next
        End If

        ListView_file.EndUpdate()
        Cursor.Current = Cursors.Default
        ' The bound check skips selection when the list is empty, since index 0 is not below a
        ' count of 0.
        If FileDirName_select_initial = True AndAlso FileName_selectNo < ListView_file.Items.Count Then
            ListView_file.Items.Item(FileName_selectNo).Selected = True
            ListView_file.Items.Item(FileName_selectNo).Focused = True
        End If
    End Sub

    Private Sub mnuUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUp.Click
        ' Drops the last path segment: "\A\B" gives "\A", while "\A" and the root "\" both give ""
        ' and so stay at "\".
        DirName = Microsoft.VisualBasic.Left(DirName, InStrRev(DirName, "\") - 1)
        If DirName = "" Then
            DirName = "\"
        End If
        ' ListSort works out the directory from FileName, so the parent is put there too.
        FileName = DirName
        ListSort()
    End Sub

    Private Sub ListView_file_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView_file.ItemActivate
        ' The root case avoids a doubled backslash, giving "\name" instead of "\\name".
        If DirName = "\" Then
            FileName = "\" & ListView_file.Items.Item(ListView_file.SelectedIndices.Item(0)).Text
        Else
            FileName = DirName & "\" & ListView_file.Items.Item(ListView_file.SelectedIndices.Item(0)).Text
        End If
        ' Cell 5 holds "1" only for folder rows: a folder becomes the new listing, while a file
        ' closes the form with its path left in FileName.
        If ListView_file.Items.Item(ListView_file.SelectedIndices.Item(0)).SubItems.Item(5).Text = "1" Then
            DirName = FileName
            ListSort()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub ComboBox_kind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_kind.SelectedIndexChanged
        Filter_kind_str = Filter_kind(ComboBox_kind.SelectedIndex)
        ' Reduces the pattern to the text after its last dot, e.g. "*.txt" gives "txt" and "*.*"
        ' gives "*", which is what ListSort matches extensions against.
        Filter_kind_str = Microsoft.VisualBasic.Right(Filter_kind_str, Len(Filter_kind_str) - InStrRev(Filter_kind_str, "."))
        Filter_SelectNo = ComboBox_kind.SelectedIndex
        ListSort()
        ListView_file.Focus()
    End Sub

    Private Sub NewOpenFileDialog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ListView_file.Items.Clear()
        ImageList1.Images.Clear()
    End Sub

End Class
