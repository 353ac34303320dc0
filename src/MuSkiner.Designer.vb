<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MuSkiner
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MuSkiner))
        Me.Main = New System.Windows.Forms.MenuStrip()
        Me.MOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.MLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.MPortuguese = New System.Windows.Forms.ToolStripMenuItem()
        Me.MSpanish = New System.Windows.Forms.ToolStripMenuItem()
        Me.MEnglish = New System.Windows.Forms.ToolStripMenuItem()
        Me.GPreview = New System.Windows.Forms.GroupBox()
        Me.Pic = New System.Windows.Forms.PictureBox()
        Me.Browse = New System.Windows.Forms.GroupBox()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.DirectFolder = New System.Windows.Forms.TextBox()
        Me.SearchDirectFolder = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ListaItems = New System.Windows.Forms.ListView()
        Me.ColunaName = New System.Windows.Forms.ColumnHeader()
        Me.ColunaSize = New System.Windows.Forms.ColumnHeader()
        Me.ColunaType = New System.Windows.Forms.ColumnHeader()
        Me.COpen = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.TConvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.TConvertAndOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.BExit = New System.Windows.Forms.Button()
        Me.BConvert = New System.Windows.Forms.Button()
        Me.ExpTree1 = New Mu_Skiner.ExpTree()
        Me.Main.SuspendLayout()
        Me.GPreview.SuspendLayout()
        CType(Me.Pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Browse.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.COpen.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Main
        '
        Me.Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MOptions, Me.MLanguage})
        Me.Main.Location = New System.Drawing.Point(0, 0)
        Me.Main.Name = "Main"
        Me.Main.Size = New System.Drawing.Size(775, 24)
        Me.Main.TabIndex = 0
        Me.Main.Text = "Menu"
        '
        'MOptions
        '
        Me.MOptions.Name = "MOptions"
        Me.MOptions.Size = New System.Drawing.Size(56, 20)
        Me.MOptions.Text = "&Options"
        '
        'MLanguage
        '
        Me.MLanguage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MPortuguese, Me.MSpanish, Me.MEnglish})
        Me.MLanguage.Name = "MLanguage"
        Me.MLanguage.Size = New System.Drawing.Size(66, 20)
        Me.MLanguage.Text = "&Language"
        '
        'MPortuguese
        '
        Me.MPortuguese.Image = My.Resources.Bandeira_Portuguesa
        Me.MPortuguese.Name = "MPortuguese"
        Me.MPortuguese.Size = New System.Drawing.Size(129, 22)
        Me.MPortuguese.Text = "&Portuguese"
        '
        'MSpanish
        '
        Me.MSpanish.Image = My.Resources.Bandeira_Espanhola
        Me.MSpanish.Name = "MSpanish"
        Me.MSpanish.Size = New System.Drawing.Size(129, 22)
        Me.MSpanish.Text = "&Spanish"
        '
        'MEnglish
        '
        Me.MEnglish.Image = CType(resources.GetObject("MEnglish.Image"), System.Drawing.Image)
        Me.MEnglish.Name = "MEnglish"
        Me.MEnglish.Size = New System.Drawing.Size(129, 22)
        Me.MEnglish.Text = "&English"
        '
        'GPreview
        '
        Me.GPreview.Controls.Add(Me.Pic)
        Me.GPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GPreview.Location = New System.Drawing.Point(3, 3)
        Me.GPreview.Margin = New System.Windows.Forms.Padding(0)
        Me.GPreview.Name = "GPreview"
        Me.GPreview.Size = New System.Drawing.Size(313, 389)
        Me.GPreview.TabIndex = 3
        Me.GPreview.TabStop = False
        Me.GPreview.Text = "Preview"
        '
        'Pic
        '
        Me.Pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pic.Location = New System.Drawing.Point(3, 16)
        Me.Pic.Name = "Pic"
        Me.Pic.Size = New System.Drawing.Size(307, 370)
        Me.Pic.TabIndex = 1
        Me.Pic.TabStop = False
        '
        'Browse
        '
        Me.Browse.Controls.Add(Me.SplitContainer4)
        Me.Browse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Browse.Location = New System.Drawing.Point(3, 3)
        Me.Browse.Margin = New System.Windows.Forms.Padding(0)
        Me.Browse.Name = "Browse"
        Me.Browse.Size = New System.Drawing.Size(449, 389)
        Me.Browse.TabIndex = 4
        Me.Browse.TabStop = False
        Me.Browse.Text = "Browse"
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer4.IsSplitterFixed = True
        Me.SplitContainer4.Location = New System.Drawing.Point(3, 16)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer5)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer4.Size = New System.Drawing.Size(443, 370)
        Me.SplitContainer4.SplitterDistance = 25
        Me.SplitContainer4.SplitterWidth = 2
        Me.SplitContainer4.TabIndex = 8
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.DirectFolder)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.SearchDirectFolder)
        Me.SplitContainer5.Size = New System.Drawing.Size(443, 25)
        Me.SplitContainer5.SplitterDistance = 417
        Me.SplitContainer5.SplitterWidth = 1
        Me.SplitContainer5.TabIndex = 0
        '
        'DirectFolder
        '
        Me.DirectFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DirectFolder.Location = New System.Drawing.Point(0, 0)
        Me.DirectFolder.Name = "DirectFolder"
        Me.DirectFolder.Size = New System.Drawing.Size(417, 20)
        Me.DirectFolder.TabIndex = 6
        '
        'SearchDirectFolder
        '
        Me.SearchDirectFolder.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchDirectFolder.Location = New System.Drawing.Point(0, 1)
        Me.SearchDirectFolder.Name = "SearchDirectFolder"
        Me.SearchDirectFolder.Size = New System.Drawing.Size(25, 20)
        Me.SearchDirectFolder.TabIndex = 7
        Me.SearchDirectFolder.Text = ". . ."
        Me.SearchDirectFolder.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ExpTree1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListaItems)
        Me.SplitContainer1.Size = New System.Drawing.Size(443, 343)
        Me.SplitContainer1.SplitterDistance = 193
        Me.SplitContainer1.TabIndex = 5
        '
        'ListaItems
        '
        Me.ListaItems.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.ListaItems.AllowColumnReorder = True
        Me.ListaItems.AutoArrange = False
        Me.ListaItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColunaName, Me.ColunaSize, Me.ColunaType})
        Me.ListaItems.ContextMenuStrip = Me.COpen
        Me.ListaItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListaItems.Location = New System.Drawing.Point(0, 0)
        Me.ListaItems.Name = "ListaItems"
        Me.ListaItems.Size = New System.Drawing.Size(246, 343)
        Me.ListaItems.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListaItems.TabIndex = 0
        Me.ListaItems.UseCompatibleStateImageBehavior = False
        Me.ListaItems.View = System.Windows.Forms.View.Details
        '
        'ColunaName
        '
        Me.ColunaName.Text = "Name"
        Me.ColunaName.Width = 200
        '
        'ColunaSize
        '
        Me.ColunaSize.Text = "Size"
        Me.ColunaSize.Width = 100
        '
        'ColunaType
        '
        Me.ColunaType.Text = "Type"
        Me.ColunaType.Width = 150
        '
        'COpen
        '
        Me.COpen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TOpen, Me.TConvert, Me.TConvertAndOpen})
        Me.COpen.Name = "COpen"
        Me.COpen.Size = New System.Drawing.Size(164, 92)
        '
        'TOpen
        '
        Me.TOpen.Image = My.Resources.Open
        Me.TOpen.Name = "TOpen"
        Me.TOpen.Size = New System.Drawing.Size(163, 22)
        Me.TOpen.Text = "Open"
        '
        'TConvert
        '
        Me.TConvert.Image = My.Resources.Convert
        Me.TConvert.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.TConvert.Name = "TConvert"
        Me.TConvert.Size = New System.Drawing.Size(163, 22)
        Me.TConvert.Text = "Convert"
        '
        'TConvertAndOpen
        '
        Me.TConvertAndOpen.Image = My.Resources.OpenConvert
        Me.TConvertAndOpen.Name = "TConvertAndOpen"
        Me.TConvertAndOpen.Size = New System.Drawing.Size(163, 22)
        Me.TConvertAndOpen.Text = "Convert and Open"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.IsSplitterFixed = True
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.BExit)
        Me.SplitContainer2.Panel2.Controls.Add(Me.BConvert)
        Me.SplitContainer2.Panel2.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.SplitContainer2.Size = New System.Drawing.Size(775, 421)
        Me.SplitContainer2.SplitterDistance = 395
        Me.SplitContainer2.SplitterWidth = 1
        Me.SplitContainer2.TabIndex = 5
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.Browse)
        Me.SplitContainer3.Panel1.Padding = New System.Windows.Forms.Padding(3)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.GPreview)
        Me.SplitContainer3.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitContainer3.Size = New System.Drawing.Size(775, 395)
        Me.SplitContainer3.SplitterDistance = 455
        Me.SplitContainer3.SplitterWidth = 1
        Me.SplitContainer3.TabIndex = 5
        '
        'BExit
        '
        Me.BExit.BackColor = System.Drawing.Color.Transparent
        Me.BExit.BackgroundImage = My.Resources.Up
        Me.BExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BExit.Dock = System.Windows.Forms.DockStyle.Right
        Me.BExit.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BExit.FlatAppearance.BorderSize = 0
        Me.BExit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.BExit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.BExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BExit.ForeColor = System.Drawing.Color.White
        Me.BExit.Location = New System.Drawing.Point(702, 0)
        Me.BExit.Name = "BExit"
        Me.BExit.Size = New System.Drawing.Size(70, 22)
        Me.BExit.TabIndex = 2
        Me.BExit.Text = "&Exit"
        Me.BExit.UseVisualStyleBackColor = False
        '
        'BConvert
        '
        Me.BConvert.BackColor = System.Drawing.Color.Transparent
        Me.BConvert.BackgroundImage = My.Resources.Up
        Me.BConvert.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BConvert.Dock = System.Windows.Forms.DockStyle.Left
        Me.BConvert.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.BConvert.FlatAppearance.BorderSize = 0
        Me.BConvert.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.BConvert.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.BConvert.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BConvert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BConvert.ForeColor = System.Drawing.Color.White
        Me.BConvert.Location = New System.Drawing.Point(3, 0)
        Me.BConvert.Margin = New System.Windows.Forms.Padding(0)
        Me.BConvert.Name = "BConvert"
        Me.BConvert.Size = New System.Drawing.Size(85, 22)
        Me.BConvert.TabIndex = 2
        Me.BConvert.Text = "Convert"
        Me.BConvert.UseVisualStyleBackColor = False
        '
        'ExpTree1
        '
        Me.ExpTree1.AllowDrop = True
        Me.ExpTree1.AllowFolderRename = False
        Me.ExpTree1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExpTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpTree1.Location = New System.Drawing.Point(0, 0)
        Me.ExpTree1.Name = "ExpTree1"
        Me.ExpTree1.ShowRootLines = False
        Me.ExpTree1.Size = New System.Drawing.Size(193, 343)
        Me.ExpTree1.StartUpDirectory = Mu_Skiner.ExpTree.StartDir.Desktop
        Me.ExpTree1.TabIndex = 1
        '
        'MuSkiner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(775, 445)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.Main)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.Main
        Me.Name = "MuSkiner"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mu Skiner"
        Me.Main.ResumeLayout(False)
        Me.Main.PerformLayout()
        Me.GPreview.ResumeLayout(False)
        CType(Me.Pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Browse.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.PerformLayout()
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.COpen.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Main As System.Windows.Forms.MenuStrip
    Friend WithEvents Pic As System.Windows.Forms.PictureBox
    Friend WithEvents MOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BConvert As System.Windows.Forms.Button
    Friend WithEvents BExit As System.Windows.Forms.Button
    Friend WithEvents GPreview As System.Windows.Forms.GroupBox
    Friend WithEvents Browse As System.Windows.Forms.GroupBox
    Friend WithEvents ExpTree1 As Mu_Skiner.ExpTree
    Friend WithEvents ListaItems As System.Windows.Forms.ListView
    Friend WithEvents ColunaName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColunaSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColunaType As System.Windows.Forms.ColumnHeader
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents DirectFolder As System.Windows.Forms.TextBox
    Friend WithEvents SearchDirectFolder As System.Windows.Forms.Button
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents MLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MEnglish As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MPortuguese As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MSpanish As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents COpen As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TConvert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TConvertAndOpen As System.Windows.Forms.ToolStripMenuItem
End Class
