<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LStartFolder = New System.Windows.Forms.Label
        Me.StartFolder = New System.Windows.Forms.TextBox
        Me.SearchStartFolder = New System.Windows.Forms.Button
        Me.ConSame = New System.Windows.Forms.RadioButton
        Me.Ask = New System.Windows.Forms.RadioButton
        Me.Folder = New System.Windows.Forms.RadioButton
        Me.GMuToImg = New System.Windows.Forms.GroupBox
        Me.SearchMuToImg = New System.Windows.Forms.Button
        Me.MuToImgFolder = New System.Windows.Forms.TextBox
        Me.Ok = New System.Windows.Forms.Button
        Me.GImgToMu = New System.Windows.Forms.GroupBox
        Me.SearchImgToMu = New System.Windows.Forms.Button
        Me.ConSameInvert = New System.Windows.Forms.RadioButton
        Me.ImgToMuFolder = New System.Windows.Forms.TextBox
        Me.AskInvert = New System.Windows.Forms.RadioButton
        Me.FolderInvert = New System.Windows.Forms.RadioButton
        Me.BrowseFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.Cancel = New System.Windows.Forms.Button
        Me.MuFiles = New System.Windows.Forms.CheckBox
        Me.GMuToImg.SuspendLayout()
        Me.GImgToMu.SuspendLayout()
        Me.SuspendLayout()
        '
        'LStartFolder
        '
        Me.LStartFolder.AutoSize = True
        Me.LStartFolder.Location = New System.Drawing.Point(12, 9)
        Me.LStartFolder.Name = "LStartFolder"
        Me.LStartFolder.Size = New System.Drawing.Size(78, 13)
        Me.LStartFolder.TabIndex = 0
        Me.LStartFolder.Text = "Starting Folder:"
        '
        'StartFolder
        '
        Me.StartFolder.Location = New System.Drawing.Point(15, 25)
        Me.StartFolder.Name = "StartFolder"
        Me.StartFolder.Size = New System.Drawing.Size(255, 20)
        Me.StartFolder.TabIndex = 1
        Me.StartFolder.Text = "C:\"
        '
        'SearchStartFolder
        '
        Me.SearchStartFolder.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchStartFolder.Location = New System.Drawing.Point(269, 25)
        Me.SearchStartFolder.Name = "SearchStartFolder"
        Me.SearchStartFolder.Size = New System.Drawing.Size(25, 20)
        Me.SearchStartFolder.TabIndex = 2
        Me.SearchStartFolder.Text = ". . ."
        Me.SearchStartFolder.UseVisualStyleBackColor = True
        '
        'ConSame
        '
        Me.ConSame.AutoSize = True
        Me.ConSame.Location = New System.Drawing.Point(6, 19)
        Me.ConSame.Name = "ConSame"
        Me.ConSame.Size = New System.Drawing.Size(163, 17)
        Me.ConSame.TabIndex = 3
        Me.ConSame.Text = "Convert to the same directory"
        Me.ConSame.UseVisualStyleBackColor = True
        '
        'Ask
        '
        Me.Ask.AutoSize = True
        Me.Ask.Checked = True
        Me.Ask.Location = New System.Drawing.Point(6, 42)
        Me.Ask.Name = "Ask"
        Me.Ask.Size = New System.Drawing.Size(180, 17)
        Me.Ask.TabIndex = 3
        Me.Ask.TabStop = True
        Me.Ask.Text = "Ask which directory to convert to"
        Me.Ask.UseVisualStyleBackColor = True
        '
        'Folder
        '
        Me.Folder.AutoSize = True
        Me.Folder.Location = New System.Drawing.Point(6, 65)
        Me.Folder.Name = "Folder"
        Me.Folder.Size = New System.Drawing.Size(173, 17)
        Me.Folder.TabIndex = 3
        Me.Folder.Text = "Always convert to the directory:"
        Me.Folder.UseVisualStyleBackColor = True
        '
        'GMuToImg
        '
        Me.GMuToImg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GMuToImg.Controls.Add(Me.SearchMuToImg)
        Me.GMuToImg.Controls.Add(Me.ConSame)
        Me.GMuToImg.Controls.Add(Me.MuToImgFolder)
        Me.GMuToImg.Controls.Add(Me.Ask)
        Me.GMuToImg.Controls.Add(Me.Folder)
        Me.GMuToImg.Location = New System.Drawing.Point(12, 73)
        Me.GMuToImg.Name = "GMuToImg"
        Me.GMuToImg.Size = New System.Drawing.Size(296, 121)
        Me.GMuToImg.TabIndex = 4
        Me.GMuToImg.TabStop = False
        Me.GMuToImg.Text = "Converting from Mu Files to Image Files"
        '
        'SearchMuToImg
        '
        Me.SearchMuToImg.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchMuToImg.Location = New System.Drawing.Point(257, 88)
        Me.SearchMuToImg.Name = "SearchMuToImg"
        Me.SearchMuToImg.Size = New System.Drawing.Size(25, 20)
        Me.SearchMuToImg.TabIndex = 6
        Me.SearchMuToImg.Text = ". . ."
        Me.SearchMuToImg.UseVisualStyleBackColor = True
        '
        'MuToImgFolder
        '
        Me.MuToImgFolder.Location = New System.Drawing.Point(24, 88)
        Me.MuToImgFolder.Name = "MuToImgFolder"
        Me.MuToImgFolder.Size = New System.Drawing.Size(234, 20)
        Me.MuToImgFolder.TabIndex = 5
        Me.MuToImgFolder.Text = "C:\"
        '
        'Ok
        '
        Me.Ok.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Ok.Image = My.Resources.Resources.Ok
        Me.Ok.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Ok.Location = New System.Drawing.Point(77, 339)
        Me.Ok.Name = "Ok"
        Me.Ok.Size = New System.Drawing.Size(80, 30)
        Me.Ok.TabIndex = 5
        Me.Ok.Text = "OK"
        Me.Ok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Ok.UseVisualStyleBackColor = True
        '
        'GImgToMu
        '
        Me.GImgToMu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GImgToMu.Controls.Add(Me.SearchImgToMu)
        Me.GImgToMu.Controls.Add(Me.ConSameInvert)
        Me.GImgToMu.Controls.Add(Me.ImgToMuFolder)
        Me.GImgToMu.Controls.Add(Me.AskInvert)
        Me.GImgToMu.Controls.Add(Me.FolderInvert)
        Me.GImgToMu.Location = New System.Drawing.Point(12, 200)
        Me.GImgToMu.Name = "GImgToMu"
        Me.GImgToMu.Size = New System.Drawing.Size(296, 121)
        Me.GImgToMu.TabIndex = 4
        Me.GImgToMu.TabStop = False
        Me.GImgToMu.Text = "Converting from Image Files to Mu Files"
        '
        'SearchImgToMu
        '
        Me.SearchImgToMu.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchImgToMu.Location = New System.Drawing.Point(257, 88)
        Me.SearchImgToMu.Name = "SearchImgToMu"
        Me.SearchImgToMu.Size = New System.Drawing.Size(25, 20)
        Me.SearchImgToMu.TabIndex = 6
        Me.SearchImgToMu.Text = ". . ."
        Me.SearchImgToMu.UseVisualStyleBackColor = True
        '
        'ConSameInvert
        '
        Me.ConSameInvert.AutoSize = True
        Me.ConSameInvert.Location = New System.Drawing.Point(6, 19)
        Me.ConSameInvert.Name = "ConSameInvert"
        Me.ConSameInvert.Size = New System.Drawing.Size(163, 17)
        Me.ConSameInvert.TabIndex = 3
        Me.ConSameInvert.Text = "Convert to the same directory"
        Me.ConSameInvert.UseVisualStyleBackColor = True
        '
        'ImgToMuFolder
        '
        Me.ImgToMuFolder.Location = New System.Drawing.Point(24, 88)
        Me.ImgToMuFolder.Name = "ImgToMuFolder"
        Me.ImgToMuFolder.Size = New System.Drawing.Size(234, 20)
        Me.ImgToMuFolder.TabIndex = 5
        Me.ImgToMuFolder.Text = "C:\"
        '
        'AskInvert
        '
        Me.AskInvert.AutoSize = True
        Me.AskInvert.Checked = True
        Me.AskInvert.Location = New System.Drawing.Point(6, 42)
        Me.AskInvert.Name = "AskInvert"
        Me.AskInvert.Size = New System.Drawing.Size(180, 17)
        Me.AskInvert.TabIndex = 3
        Me.AskInvert.TabStop = True
        Me.AskInvert.Text = "Ask which directory to convert to"
        Me.AskInvert.UseVisualStyleBackColor = True
        '
        'FolderInvert
        '
        Me.FolderInvert.AutoSize = True
        Me.FolderInvert.Location = New System.Drawing.Point(6, 65)
        Me.FolderInvert.Name = "FolderInvert"
        Me.FolderInvert.Size = New System.Drawing.Size(173, 17)
        Me.FolderInvert.TabIndex = 3
        Me.FolderInvert.Text = "Always convert to the directory:"
        Me.FolderInvert.UseVisualStyleBackColor = True
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.Image = My.Resources.Resources.Cancel
        Me.Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel.Location = New System.Drawing.Point(163, 339)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(80, 30)
        Me.Cancel.TabIndex = 5
        Me.Cancel.Text = "Cancel"
        Me.Cancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Cancel.UseVisualStyleBackColor = True
        '
        'MuFiles
        '
        Me.MuFiles.AutoSize = True
        Me.MuFiles.Location = New System.Drawing.Point(15, 51)
        Me.MuFiles.Name = "MuFiles"
        Me.MuFiles.Size = New System.Drawing.Size(114, 17)
        Me.MuFiles.TabIndex = 6
        Me.MuFiles.Text = "Show only Mu files"
        Me.MuFiles.UseVisualStyleBackColor = True
        '
        'Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(318, 381)
        Me.Controls.Add(Me.MuFiles)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.Ok)
        Me.Controls.Add(Me.GImgToMu)
        Me.Controls.Add(Me.GMuToImg)
        Me.Controls.Add(Me.SearchStartFolder)
        Me.Controls.Add(Me.StartFolder)
        Me.Controls.Add(Me.LStartFolder)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.GMuToImg.ResumeLayout(False)
        Me.GMuToImg.PerformLayout()
        Me.GImgToMu.ResumeLayout(False)
        Me.GImgToMu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LStartFolder As System.Windows.Forms.Label
    Friend WithEvents StartFolder As System.Windows.Forms.TextBox
    Friend WithEvents SearchStartFolder As System.Windows.Forms.Button
    Friend WithEvents ConSame As System.Windows.Forms.RadioButton
    Friend WithEvents Ask As System.Windows.Forms.RadioButton
    Friend WithEvents Folder As System.Windows.Forms.RadioButton
    Friend WithEvents GMuToImg As System.Windows.Forms.GroupBox
    Friend WithEvents SearchMuToImg As System.Windows.Forms.Button
    Friend WithEvents MuToImgFolder As System.Windows.Forms.TextBox
    Friend WithEvents Ok As System.Windows.Forms.Button
    Friend WithEvents GImgToMu As System.Windows.Forms.GroupBox
    Friend WithEvents SearchImgToMu As System.Windows.Forms.Button
    Friend WithEvents ConSameInvert As System.Windows.Forms.RadioButton
    Friend WithEvents ImgToMuFolder As System.Windows.Forms.TextBox
    Friend WithEvents AskInvert As System.Windows.Forms.RadioButton
    Friend WithEvents FolderInvert As System.Windows.Forms.RadioButton
    Friend WithEvents BrowseFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents MuFiles As System.Windows.Forms.CheckBox
End Class
