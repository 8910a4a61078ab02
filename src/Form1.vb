' Runs the main window of a small text editor: a multiline text box with file new, open and save,
' clipboard editing, find and replace panels, an encoding choice, word wrap and zoom. Display and
' encoding settings live in the string array dat, which is loaded from a settings file beside the
' executable when the form loads and rewritten by datFileWrite after each settings menu change.
' isTextChange tracks unsaved edits: TextChanged sets it and adds an asterisk to the title, and
' new, open and save clear it after replacing the text. Closing, new and open ask before
' discarding edits. Open and save go through NewOpenFileDialog and NewSaveFileDialog, which are
' given the remembered file name, filter index and icon setting and hand the filter index back.
Imports System
Imports System.IO
Imports System.Text
Imports Microsoft.WindowsCE.Forms
Imports System.Runtime.InteropServices

Public Class Form1

    ''' <summary>
    ''' Base window caption, restored whenever the unsaved-edit asterisk is cleared, and used as the
    ''' caption of the discard prompts.
    ''' </summary>
    Dim title As String = "WMmemo"
    ''' <summary>
    ''' Full path of the last file opened or saved; FileName and DirectoryName are split from it
    ''' with Path.
    ''' </summary>
    Dim currentFileName As String
    ''' <summary>
    ''' True once the text has been edited since the last new, open or save; Public so other forms
    ''' can read or reset it.
    ''' </summary>
    Public isTextChange As Boolean
    ''' <summary>
    ''' Pipe-separated pairs of description and pattern, giving two filter entries (text files, all
    ''' files) for both dialogs.
    ''' </summary>
    Dim fileFilter As String = "テキスト文書(*.txt)|*.txt|すべてのファイル(*.*)|*.*"

    Dim FileName As String
    Dim DirectoryName As String

    ''' <summary>
    ''' Font size of TextBox1 as designed, captured in Load before the saved zoom is applied; the
    ''' zoom menu handlers scale from this base, so it must not be overwritten later.
    ''' </summary>
    Dim FontSizeOrg As Single
    ''' <summary>
    ''' Settings file path, built from the folder of the running assembly.
    ''' </summary>
    Public datPath As String = Path.GetDirectoryName( _
                System.Reflection.Assembly.GetExecutingAssembly().Location).ToString _
                + "\WMmemo.dat"
    ''' <summary>
    ''' Settings slots as text: 0 is the encoding name passed to Encoding.GetEncoding, 1 is word
    ''' wrap (0 or 1), 2 is the zoom step (0 to 4), 3 is the simple-icon flag (0 or 1). Only slots 0
    ''' to 3 are read or written.
    ''' </summary>
    Public dat(10) As String
    Public helpFileName As String = Path.GetDirectoryName( _
                System.Reflection.Assembly.GetExecutingAssembly().Location).ToString _
                + "\WMmemo.html"

    ''' <summary>
    ''' File name offered by the open dialog next time; open and save keep it in step with
    ''' NSFD_FileName after a successful load or write.
    ''' </summary>
    Public NOFD_FileName As String
    Public NSFD_FileName As String
    ''' <summary>
    ''' Filter index copied into each dialog before it opens and read back afterwards, so the last
    ''' choice carries over between open and save.
    ''' </summary>
    Public Filter_SelectNo As Integer
    Public SimpleIcon As Boolean

    ''' <summary>
    ''' Sets up a blank new document, then restores settings: defaults go into dat first, the file
    ''' overwrites as many of them as it holds, and the menu checks, word wrap, font and icon flag
    ''' are set from the result.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fileStr As String
        Dim i As Integer

        Me.isTextChange = False

        Me.Text = Me.title
        Me.Label_Name.Text = "新規.txt"
        Me.NOFD_FileName = "\My Documents\" & "新規.txt"
        Me.NSFD_FileName = Me.NOFD_FileName

        ' Must run before the Select Case below changes the font, so FontSizeOrg holds the
        ' designer size.
        Me.FontSizeOrg = Me.TextBox1.Font.Size
        Me.panelFind.Left = 0
        Me.panelFind.Top = 0

        Me.panelReplace.Left = 0
        Me.panelReplace.Top = 0

        Me.dat(0) = "shift-jis"
        ' Integer values stored into String slots become "0", matching what datFileWrite writes
        ' back.
        Me.dat(1) = 0
        Me.dat(2) = 0
        Me.dat(3) = 0

        Dim fs As FileStream
        Try
            ' OpenOrCreate makes sure the file exists so the StreamReader below cannot fail for a
            ' missing file; a fresh file is empty and leaves the defaults in place.
            fs = New FileStream(Me.datPath, FileMode.OpenOrCreate)
            fs.Close()
        Catch ex As Exception
            MessageBox.Show("DATAファイルが作成できません。", "注意", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            ' On failure the form closes and Exit Sub skips the reader, which would otherwise
            ' throw on the same path.
            Me.Close()
            Exit Sub
        End Try

        Using txtR As New IO.StreamReader(Me.datPath, encoding.GetEncoding("shift-jis"))
            'ファイルを下まで読む
            i = 0
            ' Reads at most four lines into dat(0) to dat(3); a null line is skipped, and the loop
            ' also stops once Peek reports the end, so an empty or short file keeps the defaults
            ' for the missing slots.
            Do
                fileStr = txtR.ReadLine()
                If (fileStr Is Nothing) Then
                Else
                    Me.dat(i) = ""
                    Me.dat(i) = fileStr
                    i = i + 1
                End If
            Loop Until (txtR.Peek() = -1 Or i = 4)

        End Using

        ' Only the exact names "shift-jis" and "Unicode" set the encoding menu checks; any other
        ' text leaves both items as designed, but is still passed to GetEncoding on open and save.
        If Me.dat(0) = "shift-jis" Then
            Me.mnuCharShiftjis.Checked = True
            Me.mnuCharUnicode.Checked = False
        End If
        If Me.dat(0) = "Unicode" Then
            Me.mnuCharShiftjis.Checked = False
            Me.mnuCharUnicode.Checked = True
        End If

        ' String-to-number comparison under late binding: "0" is off and any other number turns
        ' wrap on; text that is not numeric would make this comparison throw.
        If Me.dat(1) = 0 Then
            Me.mnuDispWinUnion.Checked = False
            Me.TextBox1.WordWrap = False
        Else
            Me.mnuDispWinUnion.Checked = True
            Me.TextBox1.WordWrap = True
        End If

        '------------------------------------------------------
        Me.mnuDispZoomSelect00.Checked = False
        Me.mnuDispZoomSelect01.Checked = False
        Me.mnuDispZoomSelect02.Checked = False
        Me.mnuDispZoomSelect03.Checked = False
        Me.mnuDispZoomSelect04.Checked = False

        ' Sizes here are fixed points (6, 8, 14, 18, default 10), while the menu handlers use
        ' FontSizeOrg times 0.6, 0.8, 1.4 and 1.8. With a designer size of 10 both give 6, 8, 14
        ' and 18; with another designer size the restored zoom differs from the clicked one.
        Select Case Me.dat(2)
            Case 1
                Me.mnuDispZoomSelect01.Checked = True
                Me.TextBox1.Font = New Font(Me.TextBox1.Font.Name, 6, FontStyle.Regular)

            Case 2
                Me.mnuDispZoomSelect02.Checked = True
                Me.TextBox1.Font = New Font(Me.TextBox1.Font.Name, 8, FontStyle.Regular)

            Case 3
                Me.mnuDispZoomSelect03.Checked = True
                Me.TextBox1.Font = New Font(Me.TextBox1.Font.Name, 14, FontStyle.Regular)

            Case 4
                Me.mnuDispZoomSelect04.Checked = True
                Me.TextBox1.Font = New Font(Me.TextBox1.Font.Name, 18, FontStyle.Regular)

            Case Else
                Me.mnuDispZoomSelect00.Checked = True
                Me.TextBox1.Font = New Font(Me.TextBox1.Font.Name, 10, FontStyle.Regular)
        End Select

        If Me.dat(3) = 0 Then
            Me.mnuListSimpleIcon.Checked = False
            Me.SimpleIcon = False
        Else
            Me.mnuListSimpleIcon.Checked = True
            Me.SimpleIcon = True
        End If

    End Sub

    ''' <summary>
    ''' Marks the document dirty only once, so the asterisk is appended a single time. Assigning
    ''' TextBox1.Text in code also raises this event, which is why new, open and save reset the flag
    ''' and caption after setting the text.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If Me.isTextChange = False Then
            Me.isTextChange = True
            Me.Text = Me.Text & "*"
        End If
    End Sub

    ''' <summary>
    ''' Cancels the close unless the user explicitly answers Yes; the default button is No, so
    ''' confirming by default keeps the window open.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Me.isTextChange Then
            Dim btn As DialogResult
            btn = MessageBox.Show("編集中の文書を破棄しますか？", _
                                    Me.title, _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Information, _
                                    MessageBoxDefaultButton.Button2)
            If btn <> DialogResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        Me.FileNew()
    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        Me.FileOpen()
    End Sub

    Private Sub mnuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click
        Me.FileSave()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub mnuEditUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditUndo.Click
        Me.EditUndo()
    End Sub

    Private Sub mnuEditCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCut.Click
        Me.EditCut()
    End Sub

    Private Sub mnuEditCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCopy.Click
        Me.EditCopy()
    End Sub

    Private Sub mnuEditPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditPaste.Click
        Me.EditPaste()
    End Sub

    Private Sub mnuEditSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditSelectAll.Click
        Me.EditSelectAll()
    End Sub

    Private Sub mnuEditFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditFind.Click
        Me.EditFind()
    End Sub

    Private Sub mnuEditReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditReplace.Click
        Me.EditReplace()
    End Sub

    Private Sub mnuCharShiftjis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCharShiftjis.Click
        Me.CharShiftjis()
    End Sub

    Private Sub mnuCharUnicode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCharUnicode.Click
        Me.CharUnicode()
    End Sub

    Private Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click
        Me.HelpContents()
    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Me.HelpAbout()
    End Sub

    ''' <summary>
    ''' Toggles word wrap from the current check state, then persists dat(1) immediately.
    ''' </summary>
    Private Sub mnuDispWinUnion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispWinUnion.Click
        If Me.mnuDispWinUnion.Checked = True Then
            'OFFにする
            Me.TextBox1.WordWrap = False
            Me.mnuDispWinUnion.Checked = False
            Me.dat(1) = 0
        Else
            'ONにする
            Me.TextBox1.WordWrap = True
            Me.mnuDispWinUnion.Checked = True
            Me.dat(1) = 1
        End If
        Me.datFileWrite()
    End Sub

    '----------------------------------------------------------------------------------
    Private Sub mnuDispZoomSelect00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispZoomSelect00.Click
        ' Step 0 restores the designer size exactly, not a fixed 10 points; each zoom handler sets
        ' one check, clears the other four, and saves dat(2).
        Me.TextBox1.Font = New Font(Me.TextBox1.Font.Name, Me.FontSizeOrg, FontStyle.Regular)
        Me.dat(2) = 0
        Me.mnuDispZoomSelect00.Checked = True
        Me.mnuDispZoomSelect01.Checked = False
        Me.mnuDispZoomSelect02.Checked = False
        Me.mnuDispZoomSelect03.Checked = False
        Me.mnuDispZoomSelect04.Checked = False
        Me.datFileWrite()
    End Sub

    Private Sub mnuDispZoomSelect01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispZoomSelect01.Click
        ' Example: a designer size of 9 gives CSng(9 * 0.6) = 5.4 points here.
        Me.TextBox1.Font = New Font(Me.TextBox1.Font.Name, CSng(Me.FontSizeOrg * 0.6), FontStyle.Regular)
        Me.dat(2) = 1
        Me.mnuDispZoomSelect00.Checked = False
        Me.mnuDispZoomSelect01.Checked = True
        Me.mnuDispZoomSelect02.Checked = False
        Me.mnuDispZoomSelect03.Checked = False
        Me.mnuDispZoomSelect04.Checked = False
        Me.datFileWrite()
    End Sub

    Private Sub mnuDispZoomSelect02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispZoomSelect02.Click
        Me.TextBox1.Font = New Font(Me.TextBox1.Font.Name, CSng(Me.FontSizeOrg * 0.8), FontStyle.Regular)
        Me.dat(2) = 2
        Me.mnuDispZoomSelect00.Checked = False
        Me.mnuDispZoomSelect01.Checked = False
        Me.mnuDispZoomSelect02.Checked = True
        Me.mnuDispZoomSelect03.Checked = False
        Me.mnuDispZoomSelect04.Checked = False
        Me.datFileWrite()
    End Sub

    Private Sub mnuDispZoomSelect03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispZoomSelect03.Click
        Me.TextBox1.Font = New Font(Me.TextBox1.Font.Name, CSng(Me.FontSizeOrg * 1.4), FontStyle.Regular)
        Me.dat(2) = 3
        Me.mnuDispZoomSelect00.Checked = False
        Me.mnuDispZoomSelect01.Checked = False
        Me.mnuDispZoomSelect02.Checked = False
        Me.mnuDispZoomSelect03.Checked = True
        Me.mnuDispZoomSelect04.Checked = False
        Me.datFileWrite()
    End Sub

    Private Sub mnuDispZoomSelect04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispZoomSelect04.Click
        Me.TextBox1.Font = New Font(Me.TextBox1.Font.Name, CSng(Me.FontSizeOrg * 1.8), FontStyle.Regular)
        Me.dat(2) = 4
        Me.mnuDispZoomSelect00.Checked = False
        Me.mnuDispZoomSelect01.Checked = False
        Me.mnuDispZoomSelect02.Checked = False
        Me.mnuDispZoomSelect03.Checked = False
        Me.mnuDispZoomSelect04.Checked = True
        Me.datFileWrite()
    End Sub

    ''' <summary>
    ''' Only stores the flag; it takes effect when the next open or save dialog is shown, since both
    ''' copy SimpleIcon into the dialog.
    ''' </summary>
    Private Sub mnuListSimpleIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuListSimpleIcon.Click
        If Me.mnuListSimpleIcon.Checked = True Then
            'OFFにする
            Me.SimpleIcon = False
            Me.mnuListSimpleIcon.Checked = False
            Me.dat(3) = 0
        Else
            'ONにする
            Me.SimpleIcon = True
            Me.mnuListSimpleIcon.Checked = True
            Me.dat(3) = 1
        End If
        Me.datFileWrite()
    End Sub

    '---------------------------------------------------------
    Private Sub CharShiftjis()
        ' Changes only the encoding used by later opens and saves; the text already loaded is not
        ' converted.
        Me.dat(0) = "shift-jis"
        Me.mnuCharShiftjis.Checked = True
        Me.mnuCharUnicode.Checked = False
        Me.datFileWrite()
    End Sub

    Private Sub CharUnicode()
        ' "Unicode" resolves through Encoding.GetEncoding to UTF-16 little-endian.
        Me.dat(0) = "Unicode"
        Me.mnuCharShiftjis.Checked = False
        Me.mnuCharUnicode.Checked = True
        Me.datFileWrite()
    End Sub

    ''' <summary>
    ''' Rewrites the whole settings file (append False) with slots 0 to 3, one per line, always in
    ''' Shift-JIS regardless of the document encoding, so the file Load reads back has the same
    ''' layout.
    ''' </summary>
    Private Sub datFileWrite()
        Dim i As Integer

        Using sw As StreamWriter = New StreamWriter(Me.datPath, False, encoding.GetEncoding("shift-jis"))
            For i = 0 To 3
                sw.WriteLine(Me.dat(i))
            Next
        End Using
    End Sub

    '-----------------------------------------------------------------
    Private Sub FileNew()
        ' Default button is No, so new proceeds only on an explicit Yes.
        If Me.isTextChange Then
            Dim btn As DialogResult
            btn = MessageBox.Show("編集中の文書を破棄しますか？", _
                                     Me.title, _
                                     MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Information, _
                                     MessageBoxDefaultButton.Button2)
            If btn <> DialogResult.Yes Then
                Exit Sub
            End If
        End If

        ' Clearing a non-empty box raises TextChanged and marks the document dirty, so the flag
        ' and caption are reset only after this line.
        Me.TextBox1.Text = ""

        Me.isTextChange = False
        Me.Text = Me.title
        Me.Label_Name.Text = "新規.txt"
        Me.NOFD_FileName = "\My Documents\" & "新規.txt"
        Me.NSFD_FileName = Me.NOFD_FileName
    End Sub

    Private Sub FileOpen()
        If Me.isTextChange Then
            Dim btn As DialogResult
            btn = MessageBox.Show("編集中の文書を破棄して、新しく開きますか？", _
                                     Me.title, _
                                     MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Information, _
                                     MessageBoxDefaultButton.Button2)
            If btn <> DialogResult.Yes Then
                Exit Sub

            End If
        End If

        ' The dialog is given the remembered name, filter index and icon setting before it is
        ' shown.
        With NewOpenFileDialog
            .Filter = fileFilter
            .Filter_SelectNo = Me.Filter_SelectNo
            .FileName = Me.NOFD_FileName
            .SimpleIcon = Me.SimpleIcon

            ' An OK result only stores FileName_initial for next time; any other result loads the
            ' file named by .FileName.
            If .ShowDialog() = DialogResult.OK Then

                Me.NOFD_FileName = .FileName_initial
            Else
                Try
                    ' Reads the whole file with the encoding named in dat(0); if the read throws,
                    ' the empty Catch leaves the text, names and dirty flag exactly as they were.
                    Using txtR As New IO.StreamReader(.FileName, Encoding.GetEncoding(Me.dat(0)))
                        Me.TextBox1.Text = txtR.ReadToEnd
                    End Using

                    Me.NOFD_FileName = .FileName
                    Me.NSFD_FileName = Me.NOFD_FileName

                    ' Must follow the text assignment above, which raised TextChanged and set the
                    ' flag and asterisk.
                    Me.isTextChange = False
                    Me.currentFileName = .FileName
                    Me.FileName = Path.GetFileName(Me.currentFileName).ToString
                    Me.DirectoryName = Path.GetDirectoryName(Me.currentFileName).ToString
                    Me.Text = Me.title

                    Me.Label_Name.Text = Me.FileName

                Catch ex As Exception

                End Try

            End If

            ' Runs on every outcome, so the filter index the user picked is kept even when nothing
            ' is loaded.
            Me.Filter_SelectNo = .Filter_SelectNo
        End With
    End Sub

    Private Sub FileSave()
        With NewSaveFileDialog
            .Filter = fileFilter
            .Filter_SelectNo = Me.Filter_SelectNo
            .FileName = Me.NSFD_FileName
            .SimpleIcon = Me.SimpleIcon

            ' As in FileOpen, an OK result only stores FileName_initial; any other result writes
            ' the text to .FileName.
            If .ShowDialog() = DialogResult.OK Then

                Me.NSFD_FileName = .FileName_initial
            Else

                ' Set before the write, so the next save dialog offers the attempted name even if
                ' writing fails.
                Me.NSFD_FileName = .FileName
                Try
                    ' Overwrites the target (append False) with the encoding named in dat(0); on
                    ' success both remembered names, the current path and the caption are updated,
                    ' and on any exception only a warning is shown and the document stays dirty.
                    Using sw As StreamWriter = New StreamWriter(.FileName, False, Encoding.GetEncoding(Me.dat(0)))
                        sw.Write(Me.TextBox1.Text)
                    End Using
                    Me.NSFD_FileName = .FileName
                    Me.NOFD_FileName = Me.NSFD_FileName

                    Me.isTextChange = False
                    Me.currentFileName = .FileName
                    Me.FileName = Path.GetFileName(Me.currentFileName).ToString
                    Me.DirectoryName = Path.GetDirectoryName(Me.currentFileName).ToString
                    Me.Text = Me.title

                    Me.Label_Name.Text = Me.FileName

                Catch ex As Exception
                    MessageBox.Show("ファイルが保存できません。", "注意", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                End Try

            End If

            Me.Filter_SelectNo = .Filter_SelectNo
        End With

    End Sub

    ''' <summary>
    ''' CanUndo guards against calling Undo when the box has nothing to undo.
    ''' </summary>
    Private Sub EditUndo()
        If Me.TextBox1.CanUndo Then
            Me.TextBox1.Undo()
        End If
    End Sub

    Private Sub EditCut()
        ' Sends the standard Windows WM_CUT message to the text box handle, so the native edit
        ' control cuts the selection to the clipboard; copy and paste below do the same with
        ' WM_COPY and WM_PASTE.
        Const MSG_CUT As Integer = &H300
        Dim msg As Microsoft.WindowsCE.Forms.Message
        ' 切り取り処理
        msg = Microsoft.WindowsCE.Forms.Message.Create(Me.TextBox1.Handle, MSG_CUT, IntPtr.Zero, IntPtr.Zero)
        MessageWindow.SendMessage(msg)

    End Sub

    Private Sub EditCopy()
        Const MSG_COPY As Integer = &H301
        Dim msg As Microsoft.WindowsCE.Forms.Message
        ' コピー処理
        msg = Microsoft.WindowsCE.Forms.Message.Create(Me.TextBox1.Handle, MSG_COPY, IntPtr.Zero, IntPtr.Zero)
        MessageWindow.SendMessage(msg)
    End Sub

    Private Sub EditPaste()
        Const MSG_PASTE As Integer = &H302
        Dim msg As Microsoft.WindowsCE.Forms.Message
        ' 貼り付け処理
        msg = Microsoft.WindowsCE.Forms.Message.Create(Me.TextBox1.Handle, MSG_PASTE, IntPtr.Zero, IntPtr.Zero)
        MessageWindow.SendMessage(msg)
    End Sub

    Private Sub EditSelectAll()
        Me.TextBox1.SelectAll()
    End Sub

    Private Sub EditFind()
        Me.panelFind.Visible = True
        Me.panelReplace.Visible = False
    End Sub

    ''' <summary>
    ''' Forward search for TextBox2's text from the caret. When the current selection already equals
    ''' the search text, the start moves one past it so repeated clicks step to the next match: in
    ''' "abab" with "ab" selected at 0, the search starts at 1 and selects index 2. Any exception is
    ''' swallowed by the empty Catch.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim index As Integer = Me.TextBox1.SelectionStart

            '現在の文字列が検索した文字列と一緒かどうか判定する
            If Me.TextBox1.SelectedText() = Me.TextBox2.Text Then
                'Textが選択されていたら、カーソル位置を次の文字にする
                index = index + 1
            End If

            ' IndexOf with a start index is case-sensitive and searches to the end only; there is
            ' no wrap-around to the top.
            Dim index2 As Integer = Me.TextBox1.Text.IndexOf(Me.TextBox2.Text, index)
            If index2 > -1 Then
                '文字列が見つかった時は、その部分を選択する
                Me.TextBox1.Select(index2, Me.TextBox2.Text.Length)
                Me.TextBox1.ScrollToCaret()

            Else
                '最後まで見つからなかった時
                MessageBox.Show("'" & Me.TextBox2.Text & "'が見つかりません", _
                                "前方検索")
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Backward search: when the selection already equals the search text, the start moves one
    ''' before it so the same match is not found again. In "abab" with "ab" selected at 2, the start
    ''' becomes 1 and LastIndexOf finds 0. A selected match at 0 gives -1, which reports not found
    ''' directly.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim index As Integer = Me.TextBox1.SelectionStart

            '現在の文字列が検索した文字列と一緒かどうか判定する
            If Me.TextBox1.SelectedText() = Me.TextBox2.Text Then
                'Textが選択されていたら、カーソル位置を前の文字にする
                index = index - 1
                If index < 0 Then
                    MessageBox.Show("'" & Me.TextBox2.Text & "'が見つかりません", _
                                    "後方検索")
                    Exit Sub
                End If
            End If

            ' LastIndexOf with a start index only finds a match that ends at or before that index,
            ' scanning toward the beginning.
            Dim index2 As Integer = Me.TextBox1.Text.LastIndexOf(Me.TextBox2.Text, index)
            If index2 > -1 Then
                '文字列が見つかった時は、その部分を選択する
                Me.TextBox1.Select(index2, Me.TextBox2.Text.Length)
                Me.TextBox1.ScrollToCaret()

            Else
                '最初まで見つからなかった時
                MessageBox.Show("'" & Me.TextBox2.Text & "'が見つかりません", _
                                "後方検索")
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Closes whichever search panel is open; both panels sit at 0,0, so only one is shown at a
    ''' time.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.panelFind.Visible = False
        Me.panelReplace.Visible = False
    End Sub

    Private Sub EditReplace()
        Me.panelFind.Visible = False
        Me.panelReplace.Visible = True
    End Sub

    ''' <summary>
    ''' Replace-all: an empty search string returns early, and the prompt defaults to No.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If Me.TextBox3.Text.Length = 0 Then
            Exit Sub
        End If

        Dim strMsg As String
        Dim mbResult As DialogResult

        strMsg = " ｢" + Me.TextBox3.Text + _
            "｣ を、すべて ｢" + Me.TextBox4.Text + "｣ に置き換えますか?"
        mbResult = MessageBox.Show(strMsg, "置換", _
                                   MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Information, _
                                   MessageBoxDefaultButton.Button2)
        If mbResult = DialogResult.Yes Then
            ' String.Replace changes every occurrence, case-sensitively, in one step; assigning
            ' Text raises TextChanged, so a replacement marks the document dirty.
            Me.TextBox1.Text = Me.TextBox1.Text.Replace(Me.TextBox3.Text, Me.TextBox4.Text)
            ' 文字列選択解除
            Me.TextBox1.Select(0, 0)
            'テキストの先頭にスクロール
            Me.TextBox1.ScrollToCaret()
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.panelFind.Visible = False
        Me.panelReplace.Visible = False
    End Sub

    Private Sub btnPanelClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.panelFind.Visible = False
    End Sub
    '-----------------------------------------------------------------
    Private Sub HelpContents()
        ' Help and About are shown modally, so the editor waits until they are closed.
        Dim tHelp As Help = New Help
        tHelp.ShowDialog()
    End Sub

    Private Sub HelpAbout()
        Dim tAbout As About = New About
        tAbout.ShowDialog()
    End Sub

End Class
