<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NewSaveFileDialog
    Inherits System.Windows.Forms.Form

    ' Form は dispose を上書きしてコンポーネント一覧を消去します。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して修正できます。  
    ' コード エディタを使って修正しないでください。
    Private mainMenu1 As System.Windows.Forms.MainMenu

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewSaveFileDialog))
        Me.mainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuUp = New System.Windows.Forms.MenuItem()
        Me.mnuSave = New System.Windows.Forms.MenuItem()
        Me.ListView_file = New System.Windows.Forms.ListView()
        Me.Column_name = New System.Windows.Forms.ColumnHeader()
        Me.Column_date = New System.Windows.Forms.ColumnHeader()
        Me.Column_kind = New System.Windows.Forms.ColumnHeader()
        Me.Column_size = New System.Windows.Forms.ColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList()
        Me.ComboBox_kind = New System.Windows.Forms.ComboBox()
        Me.TextBox_name = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_dir = New System.Windows.Forms.TextBox()
        Me.ImageList2 = New System.Windows.Forms.ImageList()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.mnuUp)
        Me.mainMenu1.MenuItems.Add(Me.mnuSave)
        '
        'mnuUp
        '
        Me.mnuUp.Text = "上へ"
        '
        'mnuSave
        '
        Me.mnuSave.Text = "保存"
        '
        'ListView_file
        '
        Me.ListView_file.Columns.Add(Me.Column_name)
        Me.ListView_file.Columns.Add(Me.Column_date)
        Me.ListView_file.Columns.Add(Me.Column_kind)
        Me.ListView_file.Columns.Add(Me.Column_size)
        Me.ListView_file.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.ListView_file.FullRowSelect = True
        Me.ListView_file.Location = New System.Drawing.Point(8, 67)
        Me.ListView_file.Name = "ListView_file"
        Me.ListView_file.Size = New System.Drawing.Size(224, 114)
        Me.ListView_file.SmallImageList = Me.ImageList1
        Me.ListView_file.TabIndex = 14
        Me.ListView_file.View = System.Windows.Forms.View.Details
        '
        'Column_name
        '
        Me.Column_name.Text = "名前"
        Me.Column_name.Width = 60
        '
        'Column_date
        '
        Me.Column_date.Text = "日付"
        Me.Column_date.Width = 60
        '
        'Column_kind
        '
        Me.Column_kind.Text = "種類"
        Me.Column_kind.Width = 50
        '
        'Column_size
        '
        Me.Column_size.Text = "サイズ"
        Me.Column_size.Width = 50
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(22, 22)
        '
        'ComboBox_kind
        '
        Me.ComboBox_kind.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ComboBox_kind.Location = New System.Drawing.Point(44, 25)
        Me.ComboBox_kind.Name = "ComboBox_kind"
        Me.ComboBox_kind.Size = New System.Drawing.Size(188, 20)
        Me.ComboBox_kind.TabIndex = 13
        '
        'TextBox_name
        '
        Me.TextBox_name.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox_name.Location = New System.Drawing.Point(44, 4)
        Me.TextBox_name.Name = "TextBox_name"
        Me.TextBox_name.Size = New System.Drawing.Size(188, 19)
        Me.TextBox_name.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(8, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 20)
        Me.Label2.Text = "種類"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 20)
        Me.Label1.Text = "名前"
        '
        'TextBox_dir
        '
        Me.TextBox_dir.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox_dir.Location = New System.Drawing.Point(8, 47)
        Me.TextBox_dir.Name = "TextBox_dir"
        Me.TextBox_dir.ReadOnly = True
        Me.TextBox_dir.Size = New System.Drawing.Size(224, 19)
        Me.TextBox_dir.TabIndex = 18
        '
        'ImageList2
        '
        Me.ImageList2.Images.Clear()
        Me.ImageList2.Images.Add(DirectCast(resources.GetObject("resource"), System.Drawing.Icon))
        Me.ImageList2.Images.Add(DirectCast(resources.GetObject("resource1"), System.Drawing.Icon))
        '
        'NewSaveFileDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 188)
        Me.Controls.Add(Me.TextBox_dir)
        Me.Controls.Add(Me.ListView_file)
        Me.Controls.Add(Me.ComboBox_kind)
        Me.Controls.Add(Me.TextBox_name)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Menu = Me.mainMenu1
        Me.Name = "NewSaveFileDialog"
        Me.Text = "保存"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ListView_file As System.Windows.Forms.ListView
    Friend WithEvents Column_name As System.Windows.Forms.ColumnHeader
    Friend WithEvents ComboBox_kind As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox_name As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mnuUp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents TextBox_dir As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Column_date As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column_size As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column_kind As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
End Class
