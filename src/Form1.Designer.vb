<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.mainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuDisp = New System.Windows.Forms.MenuItem
        Me.mnuDispWinUnion = New System.Windows.Forms.MenuItem
        Me.mnuDispZoom = New System.Windows.Forms.MenuItem
        Me.mnuDispZoomSelect01 = New System.Windows.Forms.MenuItem
        Me.mnuDispZoomSelect02 = New System.Windows.Forms.MenuItem
        Me.mnuDispZoomSelect00 = New System.Windows.Forms.MenuItem
        Me.mnuDispZoomSelect03 = New System.Windows.Forms.MenuItem
        Me.mnuDispZoomSelect04 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuFileNew = New System.Windows.Forms.MenuItem
        Me.mnuFileOpen = New System.Windows.Forms.MenuItem
        Me.mnuFileSave = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuEditUndo = New System.Windows.Forms.MenuItem
        Me.MenuItemSep03 = New System.Windows.Forms.MenuItem
        Me.mnuEditCut = New System.Windows.Forms.MenuItem
        Me.mnuEditCopy = New System.Windows.Forms.MenuItem
        Me.mnuEditPaste = New System.Windows.Forms.MenuItem
        Me.MenuItemSep04 = New System.Windows.Forms.MenuItem
        Me.mnuEditSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuItemSep05 = New System.Windows.Forms.MenuItem
        Me.mnuEditFind = New System.Windows.Forms.MenuItem
        Me.mnuEditReplace = New System.Windows.Forms.MenuItem
        Me.mnuChar = New System.Windows.Forms.MenuItem
        Me.mnuCharShiftjis = New System.Windows.Forms.MenuItem
        Me.mnuCharUnicode = New System.Windows.Forms.MenuItem
        Me.mnuList = New System.Windows.Forms.MenuItem
        Me.mnuListSimpleIcon = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpContents = New System.Windows.Forms.MenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem
        Me.MenuItemSep01 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.panelFind = New System.Windows.Forms.Panel
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.panelReplace = New System.Windows.Forms.Panel
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.panelName = New System.Windows.Forms.Panel
        Me.Label_Name = New System.Windows.Forms.Label
        Me.panelFind.SuspendLayout()
        Me.panelReplace.SuspendLayout()
        Me.panelName.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.mnuDisp)
        Me.mainMenu1.MenuItems.Add(Me.MenuItem2)
        '
        'mnuDisp
        '
        Me.mnuDisp.MenuItems.Add(Me.mnuDispWinUnion)
        Me.mnuDisp.MenuItems.Add(Me.mnuDispZoom)
        Me.mnuDisp.Text = "表示"
        '
        'mnuDispWinUnion
        '
        Me.mnuDispWinUnion.Checked = True
        Me.mnuDispWinUnion.Text = "ウィンドウに合わせる(&U)"
        '
        'mnuDispZoom
        '
        Me.mnuDispZoom.MenuItems.Add(Me.mnuDispZoomSelect01)
        Me.mnuDispZoom.MenuItems.Add(Me.mnuDispZoomSelect02)
        Me.mnuDispZoom.MenuItems.Add(Me.mnuDispZoomSelect00)
        Me.mnuDispZoom.MenuItems.Add(Me.mnuDispZoomSelect03)
        Me.mnuDispZoom.MenuItems.Add(Me.mnuDispZoomSelect04)
        Me.mnuDispZoom.Text = "ズーム(&Z)"
        '
        'mnuDispZoomSelect01
        '
        Me.mnuDispZoomSelect01.Checked = True
        Me.mnuDispZoomSelect01.Text = "6pt"
        '
        'mnuDispZoomSelect02
        '
        Me.mnuDispZoomSelect02.Checked = True
        Me.mnuDispZoomSelect02.Text = "8pt"
        '
        'mnuDispZoomSelect00
        '
        Me.mnuDispZoomSelect00.Checked = True
        Me.mnuDispZoomSelect00.Text = "10pt"
        '
        'mnuDispZoomSelect03
        '
        Me.mnuDispZoomSelect03.Checked = True
        Me.mnuDispZoomSelect03.Text = "14pt"
        '
        'mnuDispZoomSelect04
        '
        Me.mnuDispZoomSelect04.Checked = True
        Me.mnuDispZoomSelect04.Text = "18pt"
        '
        'MenuItem2
        '
        Me.MenuItem2.MenuItems.Add(Me.mnuFile)
        Me.MenuItem2.MenuItems.Add(Me.mnuEdit)
        Me.MenuItem2.MenuItems.Add(Me.mnuChar)
        Me.MenuItem2.MenuItems.Add(Me.mnuList)
        Me.MenuItem2.MenuItems.Add(Me.mnuHelp)
        Me.MenuItem2.MenuItems.Add(Me.MenuItemSep01)
        Me.MenuItem2.MenuItems.Add(Me.mnuExit)
        Me.MenuItem2.Text = "メニュー"
        '
        'mnuFile
        '
        Me.mnuFile.MenuItems.Add(Me.mnuFileNew)
        Me.mnuFile.MenuItems.Add(Me.mnuFileOpen)
        Me.mnuFile.MenuItems.Add(Me.mnuFileSave)
        Me.mnuFile.Text = "ファイル(&F)"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Text = "新規(&N)"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Text = "開く(&O)"
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Text = "保存(&S)"
        '
        'mnuEdit
        '
        Me.mnuEdit.MenuItems.Add(Me.mnuEditUndo)
        Me.mnuEdit.MenuItems.Add(Me.MenuItemSep03)
        Me.mnuEdit.MenuItems.Add(Me.mnuEditCut)
        Me.mnuEdit.MenuItems.Add(Me.mnuEditCopy)
        Me.mnuEdit.MenuItems.Add(Me.mnuEditPaste)
        Me.mnuEdit.MenuItems.Add(Me.MenuItemSep04)
        Me.mnuEdit.MenuItems.Add(Me.mnuEditSelectAll)
        Me.mnuEdit.MenuItems.Add(Me.MenuItemSep05)
        Me.mnuEdit.MenuItems.Add(Me.mnuEditFind)
        Me.mnuEdit.MenuItems.Add(Me.mnuEditReplace)
        Me.mnuEdit.Text = "編集(&E)"
        '
        'mnuEditUndo
        '
        Me.mnuEditUndo.Text = "元に戻す(&U)"
        '
        'MenuItemSep03
        '
        Me.MenuItemSep03.Text = "-"
        '
        'mnuEditCut
        '
        Me.mnuEditCut.Text = "切り取り(&X)"
        '
        'mnuEditCopy
        '
        Me.mnuEditCopy.Text = "コピー(&C)"
        '
        'mnuEditPaste
        '
        Me.mnuEditPaste.Text = "貼り付け(&V)"
        '
        'MenuItemSep04
        '
        Me.MenuItemSep04.Text = "-"
        '
        'mnuEditSelectAll
        '
        Me.mnuEditSelectAll.Text = "全て選択(&A)"
        '
        'MenuItemSep05
        '
        Me.MenuItemSep05.Text = "-"
        '
        'mnuEditFind
        '
        Me.mnuEditFind.Text = "検索(&F)"
        '
        'mnuEditReplace
        '
        Me.mnuEditReplace.Text = "置換(&R)"
        '
        'mnuChar
        '
        Me.mnuChar.MenuItems.Add(Me.mnuCharShiftjis)
        Me.mnuChar.MenuItems.Add(Me.mnuCharUnicode)
        Me.mnuChar.Text = "文字コード(&C)"
        '
        'mnuCharShiftjis
        '
        Me.mnuCharShiftjis.Checked = True
        Me.mnuCharShiftjis.Text = "shift-jis(&S)"
        '
        'mnuCharUnicode
        '
        Me.mnuCharUnicode.Checked = True
        Me.mnuCharUnicode.Text = "Unicode(U)"
        '
        'mnuList
        '
        Me.mnuList.MenuItems.Add(Me.mnuListSimpleIcon)
        Me.mnuList.Text = "リストビュー(&L)"
        '
        'mnuListSimpleIcon
        '
        Me.mnuListSimpleIcon.Checked = True
        Me.mnuListSimpleIcon.Text = "簡易アイコン表示"
        '
        'mnuHelp
        '
        Me.mnuHelp.MenuItems.Add(Me.mnuHelpContents)
        Me.mnuHelp.MenuItems.Add(Me.mnuHelpAbout)
        Me.mnuHelp.Text = "ヘルプ(&H)"
        '
        'mnuHelpContents
        '
        Me.mnuHelpContents.Text = "目次(&C)"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Text = "バージョン情報(&A)"
        '
        'MenuItemSep01
        '
        Me.MenuItemSep01.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Text = "終了(&X)"
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsTab = True
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox1.HideSelection = False
        Me.TextBox1.Location = New System.Drawing.Point(0, 101)
        Me.TextBox1.MaxLength = 10240000
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(240, 87)
        Me.TextBox1.TabIndex = 0
        '
        'panelFind
        '
        Me.panelFind.Controls.Add(Me.Button2)
        Me.panelFind.Controls.Add(Me.Button3)
        Me.panelFind.Controls.Add(Me.Button1)
        Me.panelFind.Controls.Add(Me.TextBox2)
        Me.panelFind.Controls.Add(Me.Label1)
        Me.panelFind.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelFind.Location = New System.Drawing.Point(0, 13)
        Me.panelFind.Name = "panelFind"
        Me.panelFind.Size = New System.Drawing.Size(240, 44)
        Me.panelFind.Visible = False
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Button2.Location = New System.Drawing.Point(104, 24)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(72, 16)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "後方検索"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Button3.Location = New System.Drawing.Point(184, 24)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(48, 16)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "閉じる"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Button1.Location = New System.Drawing.Point(24, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 16)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "前方検索"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox2.Location = New System.Drawing.Point(40, 4)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(192, 19)
        Me.TextBox2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(8, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 20)
        Me.Label1.Text = "検索"
        '
        'panelReplace
        '
        Me.panelReplace.Controls.Add(Me.Button5)
        Me.panelReplace.Controls.Add(Me.Button4)
        Me.panelReplace.Controls.Add(Me.TextBox3)
        Me.panelReplace.Controls.Add(Me.Label2)
        Me.panelReplace.Controls.Add(Me.Label3)
        Me.panelReplace.Controls.Add(Me.TextBox4)
        Me.panelReplace.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelReplace.Location = New System.Drawing.Point(0, 57)
        Me.panelReplace.Name = "panelReplace"
        Me.panelReplace.Size = New System.Drawing.Size(240, 44)
        Me.panelReplace.Visible = False
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Button5.Location = New System.Drawing.Point(184, 24)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(48, 16)
        Me.Button5.TabIndex = 8
        Me.Button5.Text = "閉じる"
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Button4.Location = New System.Drawing.Point(184, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(48, 16)
        Me.Button4.TabIndex = 7
        Me.Button4.Text = "置換"
        '
        'TextBox3
        '
        Me.TextBox3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox3.Location = New System.Drawing.Point(40, 4)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(140, 19)
        Me.TextBox3.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(8, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 20)
        Me.Label2.Text = "検索"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 20)
        Me.Label3.Text = "置換"
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox4.Location = New System.Drawing.Point(40, 24)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(140, 19)
        Me.TextBox4.TabIndex = 6
        '
        'panelName
        '
        Me.panelName.BackColor = System.Drawing.SystemColors.Control
        Me.panelName.Controls.Add(Me.Label_Name)
        Me.panelName.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelName.Location = New System.Drawing.Point(0, 0)
        Me.panelName.Name = "panelName"
        Me.panelName.Size = New System.Drawing.Size(240, 13)
        '
        'Label_Name
        '
        Me.Label_Name.BackColor = System.Drawing.SystemColors.Control
        Me.Label_Name.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.Label_Name.Location = New System.Drawing.Point(1, 1)
        Me.Label_Name.Name = "Label_Name"
        Me.Label_Name.Size = New System.Drawing.Size(240, 12)
        Me.Label_Name.Text = "名前"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 188)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.panelReplace)
        Me.Controls.Add(Me.panelFind)
        Me.Controls.Add(Me.panelName)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mainMenu1
        Me.Name = "Form1"
        Me.Text = "WMmemo"
        Me.panelFind.ResumeLayout(False)
        Me.panelReplace.ResumeLayout(False)
        Me.panelName.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mnuDisp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemSep01 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditUndo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemSep03 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditCut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditPaste As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemSep04 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemSep05 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditFind As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEditReplace As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDispWinUnion As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDispZoom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDispZoomSelect01 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDispZoomSelect02 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDispZoomSelect00 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDispZoomSelect03 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDispZoomSelect04 As System.Windows.Forms.MenuItem
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents mnuChar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCharShiftjis As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCharUnicode As System.Windows.Forms.MenuItem
    Friend WithEvents panelFind As System.Windows.Forms.Panel
    Friend WithEvents panelReplace As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpContents As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
    Friend WithEvents panelName As System.Windows.Forms.Panel
    Friend WithEvents Label_Name As System.Windows.Forms.Label
    Friend WithEvents mnuList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuListSimpleIcon As System.Windows.Forms.MenuItem

End Class
