<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewOpenFileDialog
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Private mainMenu1 As System.Windows.Forms.MainMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_kind As System.Windows.Forms.ComboBox
    Friend WithEvents ListView_file As System.Windows.Forms.ListView
    Friend WithEvents Column_name As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents mnuUp As System.Windows.Forms.MenuItem
    Friend WithEvents TextBox_dir As System.Windows.Forms.TextBox
    Friend WithEvents Column_date As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column_size As System.Windows.Forms.ColumnHeader
    Friend WithEvents Column_kind As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewOpenFileDialog))
        Me.mainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuUp = New System.Windows.Forms.MenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox_kind = New System.Windows.Forms.ComboBox()
        Me.ListView_file = New System.Windows.Forms.ListView()
        Me.Column_name = New System.Windows.Forms.ColumnHeader()
        Me.Column_date = New System.Windows.Forms.ColumnHeader()
        Me.Column_kind = New System.Windows.Forms.ColumnHeader()
        Me.Column_size = New System.Windows.Forms.ColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList()
        Me.ImageList2 = New System.Windows.Forms.ImageList()
        Me.TextBox_dir = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.mnuUp)
        '
        'mnuUp
        '
        Me.mnuUp.Text = "上へ"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 20)
        Me.Label2.Text = "種類"
        '
        'ComboBox_kind
        '
        Me.ComboBox_kind.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ComboBox_kind.Location = New System.Drawing.Point(44, 6)
        Me.ComboBox_kind.Name = "ComboBox_kind"
        Me.ComboBox_kind.Size = New System.Drawing.Size(188, 20)
        Me.ComboBox_kind.TabIndex = 5
        '
        'ListView_file
        '
        Me.ListView_file.Columns.Add(Me.Column_name)
        Me.ListView_file.Columns.Add(Me.Column_date)
        Me.ListView_file.Columns.Add(Me.Column_kind)
        Me.ListView_file.Columns.Add(Me.Column_size)
        Me.ListView_file.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.ListView_file.FullRowSelect = True
        Me.ListView_file.Location = New System.Drawing.Point(8, 48)
        Me.ListView_file.Name = "ListView_file"
        Me.ListView_file.Size = New System.Drawing.Size(224, 133)
        Me.ListView_file.SmallImageList = Me.ImageList1
        Me.ListView_file.TabIndex = 8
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
        'ImageList2
        '
        Me.ImageList2.Images.Clear()
        Me.ImageList2.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Icon))
        Me.ImageList2.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Icon))
        '
        'TextBox_dir
        '
        Me.TextBox_dir.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.TextBox_dir.Location = New System.Drawing.Point(8, 28)
        Me.TextBox_dir.Name = "TextBox_dir"
        Me.TextBox_dir.ReadOnly = True
        Me.TextBox_dir.Size = New System.Drawing.Size(224, 19)
        Me.TextBox_dir.TabIndex = 11
        '
        'NewOpenFileDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(240, 188)
        Me.Controls.Add(Me.TextBox_dir)
        Me.Controls.Add(Me.ListView_file)
        Me.Controls.Add(Me.ComboBox_kind)
        Me.Controls.Add(Me.Label2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mainMenu1
        Me.Name = "NewOpenFileDialog"
        Me.Text = "開く"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
