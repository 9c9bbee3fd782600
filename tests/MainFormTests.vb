''' <summary>
''' The jobs that need no search engine: start, settings, the keyword list and the settings kept.
''' </summary>
Public Class MainFormTests

    <Fact>
    Public Sub StartReadsTheSavedListAgainUpToFiveLines()
        ' The saved file has seven lines, and its second line is blank.
        Fresh().ListFilename = TempFile("一", "", "三", "四", "五", "六", "七")
        Using form As MainForm = Shown()
            Assert.Equal(EvaluationTitle, form.Text)
            ' The blank line stays as an empty item, and loading stops after five lines, so the
            ' sixth and seventh are never read.
            Assert.Equal({"一", "", "三", "四", "五"}, form.KeywordListBox.Items.Cast(Of String)())
        End Using
        ' A saved list that is gone since is not read.
        Fresh().ListFilename = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        ' A fresh GUID in the temp folder names a file that cannot exist, so the start must cope
        ' with a ListFilename whose file is missing.
        Using form As MainForm = Shown()
            Assert.Equal(EvaluationTitle, form.Text)
            Assert.Empty(form.KeywordListBox.Items)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsOkStoresWaitAndFolderAndAWrongKeyIsRefused()
        Dim settings = Fresh()
        Dim prefilled As String = ""
        Using form As MainForm = Shown()
            ' Answer clicks the button while its timer handles the settings window that opens.
            ' Message boxes come back as text, so their number and wording can be checked.
            Dim messages = Answer(Sub() form.Button2.PerformClick(),
                Sub(dialog As SettingDialog)
                    ' The values are captured before they are changed, to check what the dialog
                    ' shows first.
                    prefilled = dialog.WaitNumericUpDown.Value & " " & dialog.OutputTextBox.Text
                    dialog.WaitNumericUpDown.Value = 7
                    dialog.OutputTextBox.Text = "/tmp/ranks"
                    dialog.SerialTextBox.Text = "not-a-key"
                    dialog.OK_Button.PerformClick()
                End Sub)
            ' Fresh reset the settings, so the defaults are a wait of 3 and the My Documents
            ' folder.
            Assert.Equal("3 " & My.Computer.FileSystem.SpecialDirectories.MyDocuments, prefilled)
            Assert.Equal({"シリアルキーが違います"}, messages)
            Assert.Equal(EvaluationTitle, form.Text)
        End Using
        Assert.Equal(7, settings.WaitCount)
        Assert.Equal("/tmp/ranks", settings.OutputFolder)
        ' The wrong key is refused with its message and the title stays the evaluation one. The
        ' wait and folder typed in the same dialog are still stored.
        Assert.Equal("", settings.SerialKey)
    End Sub

    <Fact>
    Public Sub SettingsCancelChangesNothing()
        Dim settings = Fresh()
        settings.WaitCount = 5
        settings.OutputFolder = "/tmp/kept"
        Using form As MainForm = Shown()
            Dim messages = Answer(Sub() form.Button2.PerformClick(),
                Sub(dialog As SettingDialog)
                    dialog.WaitNumericUpDown.Value = 9
                    dialog.OutputTextBox.Text = "/tmp/other"
                    dialog.Cancel_Button.PerformClick()
                End Sub)
            Assert.Empty(messages)
        End Using
        Assert.Equal(5, settings.WaitCount)
        Assert.Equal("/tmp/kept", settings.OutputFolder)
    End Sub

    <Fact>
    Public Sub ListLoadTakesFiveKeywordsAndRemembersTheFile()
        Dim settings = Fresh()
        Dim list As String = TempFile("a", "b", "c", "d", "e", "f", "g")
        Using form As MainForm = Shown()
            form.OpenFileDialog1.FileName = list
            ' FileName is preset so that pressing Open in Mono's file dialog picks the seven-line
            ' list.
            Answer(Sub() form.Button3.PerformClick(), Sub(dialog As Form) FindButton(dialog, "Open").PerformClick())
            Assert.Equal({"a", "b", "c", "d", "e"}, form.KeywordListBox.Items.Cast(Of String)())
        End Using
        Assert.Equal(list, settings.ListFilename)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowSavesTheSettings()
        Dim settings = Fresh()
        ' A GUID in the value means a location saved by an earlier run cannot make this test pass.
        Dim place As String = "場所" & Guid.NewGuid().ToString("N")
        Using form As MainForm = Shown()
            form.LocationTextBox.Text = place
            form.URLTextBox.Text = "one.example"
            form.URLTextBox2.Text = "two.example"
            settings.WaitCount = 6
            form.Close()
        End Using
        ' Reload discards the values held in memory and rereads the saved ones, so the check
        ' covers what closing the window wrote.
        settings.Reload()
        Assert.Equal({place, "one.example", "two.example", "6"}, {settings.Location, settings.CheckURL, settings.CheckURL2, settings.WaitCount.ToString()})
    End Sub
End Class
