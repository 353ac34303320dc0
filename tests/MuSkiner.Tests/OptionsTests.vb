''' <summary>
''' Drives the Options window that the main window's menu opens, checking it against the settings in
''' the registry. With MuToImg holding ConSame and ImgToMu a folder path, the window must show the
''' matching radio buttons, with a folder box enabled only under its folder choice. Cancel must
''' leave every stored value as it was, even after edits. OK stores the start folder, the toggled
''' checkbox, the typed folder for MuToImg and Ask for ImgToMu. Each language menu item must relabel
''' both windows and the list's menu and store the language name; English comes last, so the
''' settings end as they began.
''' </summary>
Public Class OptionsTests

    <Fact>
    Public Sub OptionsShowTheSettingsCancelKeepsThemAndOkStoresThem()
        Dim Folder As String = NewFolder()
        Setting("ShowOnlyMuFiles", "True")
        Setting("ImgToMu", Folder)
        Using Form As MuSkiner = Open()
            Dim Window As Options = ShowOptions(Form)
            Assert.Equal(Folder, Find(Of TextBox)(Window, "StartFolder").Text)
            Assert.True(Find(Of CheckBox)(Window, "MuFiles").Checked)
            Assert.True(Find(Of RadioButton)(Window, "ConSame").Checked)
            Assert.False(Find(Of TextBox)(Window, "MuToImgFolder").Enabled)
            Assert.True(Find(Of RadioButton)(Window, "FolderInvert").Checked)
            Assert.Equal(Folder, Find(Of TextBox)(Window, "ImgToMuFolder").Text)

            Click(Window, "Folder")
            Assert.True(Find(Of TextBox)(Window, "MuToImgFolder").Enabled And Find(Of Button)(Window, "SearchMuToImg").Enabled)
            Click(Window, "Ask")
            Assert.False(Find(Of TextBox)(Window, "MuToImgFolder").Enabled Or Find(Of Button)(Window, "SearchMuToImg").Enabled)
            Click(Window, "AskInvert")
            Assert.False(Find(Of TextBox)(Window, "ImgToMuFolder").Enabled)
            Find(Of TextBox)(Window, "StartFolder").Text = "/elsewhere"
            Click(Window, "Cancel")
            Assert.Equal({Folder, "True", "ConSame", Folder}, {Setting("StartFolder"), Setting("ShowOnlyMuFiles"), Setting("MuToImg"), Setting("ImgToMu")})

            Window = ShowOptions(Form)
            Find(Of TextBox)(Window, "StartFolder").Text = "/elsewhere"
            Click(Window, "MuFiles")
            Click(Window, "Folder")
            Find(Of TextBox)(Window, "MuToImgFolder").Text = "/images"
            Click(Window, "AskInvert")
            Click(Window, "Ok")
            Assert.Equal({"/elsewhere", "False", "/images", "Ask"}, {Setting("StartFolder"), Setting("ShowOnlyMuFiles"), Setting("MuToImg"), Setting("ImgToMu")})
        End Using
    End Sub

    <Fact>
    Public Sub LanguageMenuRelabelsBothWindowsAndIsStored()
        NewFolder()
        Using Form As MuSkiner = Open()
            For Each Choice As String() In {New String() {"MPortuguese", "Portuguese", "Converter", "Converter e Abrir", "Opções", "Converter sempre para a pasta:"},
                                            New String() {"MSpanish", "Spanish", "Convertir", "Convertir y Abrir", "Opción", "Siempre convertir al directorio:"},
                                            New String() {"MEnglish", "English", "Convert", "Convert and Open", "Options", "Always convert to the directory:"}}
                MenuItem(Form, Choice(0)).PerformClick()
                Dim Window As Options = ShowOptions(Form)
                Assert.Equal(Choice.Skip(1), {Setting("Language"), Find(Of Button)(Form, "BConvert").Text, List(Form).ContextMenuStrip.Items("TConvertAndOpen").Text, Window.Text, Find(Of RadioButton)(Window, "Folder").Text})
                Click(Window, "Cancel")
            Next
        End Using
    End Sub
End Class
