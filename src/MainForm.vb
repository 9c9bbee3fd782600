' A WinForms tool that loads a keyword list, searches each keyword on Yahoo or Google in an
' embedded WebBrowser, and writes to a CSV file the position at which two target URLs appear in
' several result sections. A key entered in the settings dialog or stored in My.Settings picks a
' tier, the window title and cMaxKeyword, which caps how many lines either list loader reads. Page
' loads are awaited by pumping Application.DoEvents while the browser's Tag is "loading":
' Navigating sets that tag and DocumentCompleted replaces it, so every run depends on both
' handlers. CheckRankingYahoo and CheckRankingGoogle fill ten ByRef ranks in which 0 means not
' found and -1 means the section element was absent, and settings reach disk only when the form
' closes.
Imports System.Text

Public Class MainForm

    ' data members

    Private cMaxKeyword As Integer
    ''' <summary>
    ''' Tier number from 0 to 3, set alongside cMaxKeyword; no shown code reads it.
    ''' </summary>
    Private AgreeMode As Integer

    '------------------------------------------

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' Prefills the settings dialog from My.Settings, substituting defaults for unset values.
        Dim settingDlg As New SettingDialog()

        settingDlg.WaitCount = My.Settings.WaitCount
        ' A stored 0 is treated as unset, giving a default wait of 3 seconds between keyword
        ' searches.
        If (settingDlg.WaitCount = 0) Then
            settingDlg.WaitCount = 3
        End If

        settingDlg.OutputFolder = My.Settings.OutputFolder
        ' An empty folder falls back to the user's Documents folder, so the CSV path built in
        ' Button1_Click always has a folder part.
        If (settingDlg.OutputFolder = "") Then
            settingDlg.OutputFolder = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        End If

        settingDlg.SerialKey = My.Settings.SerialKey

        ' Cancel leaves the stored settings, the tier and the keyword cap untouched.
        If settingDlg.ShowDialog() <> DialogResult.OK Then
            Return
        End If

        ' Wait and folder are stored before the key is checked, so they are kept even when the key
        ' is rejected. They are written to disk only by My.Settings.Save in MainForm_FormClosing.
        My.Settings.WaitCount = settingDlg.WaitCount
        My.Settings.OutputFolder = settingDlg.OutputFolder

        Dim inputKey As String = settingDlg.SerialKey

        ' Each known key sets a tier, a title and a keyword cap of 100, 300 or 500, and is stored.
        ' Any other value, including an empty one, drops to the 5-keyword tier, shows a message
        ' and clears the stored key. A list that is already loaded is not trimmed when the cap
        ' shrinks; the cap applies at the next load.
        Select Case inputKey
            Case ("k2TTJF45")
                AgreeMode = 1
                Me.Text = "PPCランキングチェッカー（スタンダード版）"
                cMaxKeyword = 100
                My.Settings.SerialKey = settingDlg.SerialKey
            Case ("wrbSYAPR")
                AgreeMode = 2
                Me.Text = "PPCランキングチェッカー（ハイグレード版）"
                cMaxKeyword = 300
                My.Settings.SerialKey = settingDlg.SerialKey
            Case ("NE1Yno4v")
                AgreeMode = 3
                Me.Text = "PPCランキングチェッカー（プレミアム版）"
                cMaxKeyword = 500
                My.Settings.SerialKey = settingDlg.SerialKey
            Case Else
                AgreeMode = 0
                Me.Text = "PPCランキングチェッカー（評価版）"
                cMaxKeyword = 5
                MsgBox("シリアルキーが違います")
                My.Settings.SerialKey = ""
        End Select


        ' ---------------------------------------------------

    End Sub

    ''' <summary>
    ''' Replaces KeywordListBox with the lines of the chosen file, one item per line, read in file
    ''' order up to the keyword cap.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim tmpstr As String
        Dim cnt As Integer

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            KeywordListBox.Items.Clear()

            ' File number 1 is also used by the loader in MainForm_Shown; each loader closes it
            ' after its read loop.
            FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)

            cnt = 0
            Do While Not EOF(1)
                tmpstr = LineInput(1)

                KeywordListBox.Items.Add(tmpstr)

                cnt += 1
                ' The count is checked after each add, so exactly cMaxKeyword items load when the
                ' file is longer. For example, a cap of 5 and a 20-line file give 5 items.
                If cnt >= cMaxKeyword Then
                    Exit Do
                End If
            Loop

            FileClose({1})

            ' The stored path lets MainForm_Shown reload the same list at the next start, once
            ' Save has run on closing.
            My.Settings.ListFilename = OpenFileDialog1.FileName

        End If
    End Sub

    ''' <summary>
    ''' Runs one rank check: it confirms the location, writes three CSV header lines, then searches
    ''' each keyword and appends one row per keyword.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim searchSite As String
        Dim outputFilename As String
        Dim searchURL As String
        Dim testURL As String

        Dim keywordObj As Object
        Dim rankS1 As Integer
        Dim rank2S1 As Integer
        Dim rankS2 As Integer
        Dim rank2S2 As Integer
        Dim rankS3 As Integer
        Dim rank2S3 As Integer
        Dim rankWeb As Integer
        Dim rank2Web As Integer
        Dim rankMEO As Integer
        Dim rank2MEO As Integer

        ' All three inputs must be present before anything is navigated or written.
        If LocationTextBox.Text = "" Then
            MsgBox("現在地が設定されていません。", MsgBoxStyle.Critical)
            Return
        End If
        If URLTextBox.Text = "" Then
            MsgBox("チェックするＵＲＬが設定されていません。", MsgBoxStyle.Critical)
            Return
        End If
        If KeywordListBox.Items.Count = 0 Then
            MsgBox("キーワードリストがありません。" & vbCrLf & "リストの読込を行ってください", MsgBoxStyle.Critical)
            Return
        End If


        Me.Cursor = Cursors.WaitCursor
        ' DoEvents in the wait loops below processes clicks, so these buttons are disabled to keep
        ' a new run or list load from starting inside this one.
        Button1.Enabled = False
        Button3.Enabled = False
        If RadioButton1.Checked Then
            searchURL = "http://search.yahoo.co.jp/search?p="
            testURL = "http://www.yahoo.co.jp/"
            searchSite = "Yahoo!"
            ' The file name is the output folder, then today's date as yyyyMMdd, the engine name
            ' and the location text. A second run on the same day with the same engine and
            ' location therefore overwrites the earlier file, because the first write below does
            ' not append.
            outputFilename = My.Settings.OutputFolder & "\" & Format(Now, "yyyyMMdd") & "Yahoo" & LocationTextBox.Text & ".csv"
        Else
            searchURL = "http://www.google.co.jp/search?q="
            testURL = "http://www.google.co.jp/search?q=test"
            searchSite = "google"
            outputFilename = My.Settings.OutputFolder & "\" & Format(Now, "yyyyMMdd") & "Google" & LocationTextBox.Text & ".csv"
        End If

        ' One step goes to the location stage and one to each keyword. For example, 10 keywords
        ' give a Maximum of 11, and the bar is full after the last row is written.
        ProgressBar1.Maximum = (KeywordListBox.Items.Count + 1)
        ProgressBar1.Value = 0
        ProgressBar1.Step = 1

        'set Location
        WebBrowser1.Navigate(Uri.EscapeUriString(testURL))
        ' The loop pumps messages until DocumentCompleted replaces the "loading" tag that
        ' Navigating set.
        Application.DoEvents()
        Do While WebBrowser1.Tag = "loading"
            Application.DoEvents()
        Loop

        If RadioButton1.Checked Then
            ' Yahoo's location is only checked, not set. On a mismatch, or a page without the
            ' location, the run stops and the browser stays on the page so the user can change the
            ' location by hand.
            If setLocationYahoo(WebBrowser1.Document, LocationTextBox.Text) = False Then
                ' Restores the cursor and buttons so that the user can act on the page and start
                ' again.
                Me.Cursor = Cursors.Arrow
                Button1.Enabled = True
                Button3.Enabled = True
                Return
            End If
        Else
            ' Writes the location into the first child of the form and submits it. A page without
            ' the form stops the run, as on Yahoo.
            If setLocationGoogle(WebBrowser1.Document, LocationTextBox.Text) = False Then
                Me.Cursor = Cursors.Arrow
                Button1.Enabled = True
                Button3.Enabled = True
                Return
            End If
        End If

        Application.DoEvents()

        ' The test page is loaded again and awaited after the location stage, before any keyword
        ' search.
        WebBrowser1.Navigate(Uri.EscapeUriString(testURL))
        Application.DoEvents()
        Do While WebBrowser1.Tag = "loading"
            Application.DoEvents()
        Loop

        ' Completes the location step of the progress bar.
        ProgressBar1.PerformStep()

        ' Header lines use code page 932 (Shift_JIS). This first write truncates the file and
        ' every later write appends.
        My.Computer.FileSystem.WriteAllText(outputFilename, _
                                            "検索サイト:" & searchSite & "　現在地:" & LocationTextBox.Text & vbCrLf, False, _
                                            Encoding.GetEncoding(932))
        My.Computer.FileSystem.WriteAllText(outputFilename, _
                                            ",検索URL１:" & URLTextBox.Text & ",,,,,検索URL２:" & URLTextBox2.Text & vbCrLf, True, _
                                            Encoding.GetEncoding(932))

        ' Six columns describe the first URL and six describe the second, each group starting with
        ' the keyword.
        My.Computer.FileSystem.WriteAllText(outputFilename, _
                                            "キーワード,ヘッダー,右側面,フッター,一般検索,MEO,キーワード,ヘッダー,右側面,フッター,一般検索,MEO" & vbCrLf, True, _
                                            Encoding.GetEncoding(932))
        For Each keywordObj In KeywordListBox.Items

            'check rank
            WebBrowser1.Navigate(searchURL & Uri.EscapeDataString(keywordObj))
            ' Each search waits for its page in the same way as the location page does.
            Application.DoEvents()
            Do While WebBrowser1.Tag = "loading"
                Application.DoEvents()
            Loop

            ' The ByRef ranks are overwritten on every call, so no value carries over from the
            ' previous keyword.
            If RadioButton1.Checked Then
                CheckRankingYahoo(WebBrowser1.Document, URLTextBox.Text, URLTextBox2.Text, rankS1, rankS2, rankS3, rankWeb, rankMEO, rank2S1, rank2S2, rank2S3, rank2Web, rank2MEO)
            Else
                CheckRankingGoogle(WebBrowser1.Document, URLTextBox.Text, URLTextBox2.Text, rankS1, rankS2, rankS3, rankWeb, rankMEO, rank2S1, rank2S2, rank2S3, rank2Web, rank2MEO)
            End If

            ' rankS3 is written before rankS2, so S3 fills the third column header and S2 the
            ' fourth; swapping them would misplace the values under the header. Ranks are 1-based
            ' positions, 0 for not found and -1 for a missing section.
            My.Computer.FileSystem.WriteAllText(outputFilename, keywordObj & "," & rankS1 & "," & rankS3 & "," & rankS2 & "," & rankWeb & "," & rankMEO & "," & keywordObj & "," & rank2S1 & "," & rank2S3 & "," & rank2S2 & "," & rank2Web & "," & rank2MEO & vbCrLf, True, _
                                                Encoding.GetEncoding(932))

            ProgressBar1.PerformStep()
            ' Blocks the UI thread for WaitCount seconds after each keyword, including the last
            ' one. For example, 3 gives 3000 ms.
            System.Threading.Thread.Sleep(My.Settings.WaitCount * 1000)
        Next

        Me.Cursor = Cursors.Arrow
        Button1.Enabled = True
        Button3.Enabled = True

        MsgBox("終了しました")

    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ' Any value other than "loading" ends the wait loops in Button1_Click.
        WebBrowser1.Tag = "complate"
    End Sub

    Private Sub WebBrowser1_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        ' Fires before each load, so a wait loop that follows a Navigate call spins until the page
        ' completes.
        WebBrowser1.Tag = "loading"
    End Sub

    '
    '   Yahoo
    '
    '
    Private Function CheckRankingYahoo(ByVal context As HtmlDocument, ByVal url As String, ByVal url2 As String, ByRef rankS1 As Integer, ByRef rankS2 As Integer, ByRef rankS3 As Integer, ByRef rankweb As Integer, ByRef rankmeo As Integer, ByRef rank2S1 As Integer, ByRef rank2S2 As Integer, ByRef rank2S3 As Integer, ByRef rank2web As Integer, ByRef rank2meo As Integer) As Boolean
        ' Finds the first URL and the second URL in each of four Yahoo sections, identified by
        ' element ids. It reports 1-based positions and always reports 0 for MEO.
        Dim element As HtmlElement
        Dim cnt As Integer

        '-------

        Dim listingS1 As HtmlElement = context.GetElementById("so1")
        ' Each section has one rank for url and a _S rank for url2, both starting at 0 for not
        ' found.
        Dim listS1Count As Integer = 0
        Dim listS1Count_S As Integer = 0

        Dim listingS2 As HtmlElement = context.GetElementById("so2")
        Dim listS2Count As Integer = 0
        Dim listS2Count_S As Integer = 0

        Dim listingS3 As HtmlElement = context.GetElementById("so3")
        Dim listS3Count As Integer = 0
        Dim listS3Count_S As Integer = 0

        Dim webCount As Integer = 0
        Dim webCount_S As Integer = 0
        Dim listingWeb As HtmlElement = context.GetElementById("ws2m")


        '　検索結果解析
        cnt = 0
        ' Counts every LI in the section in document order, nested ones included, and records the
        ' position of the first LI whose text contains the URL as a substring. For example, url
        ' appearing in the 2nd and 4th LI gives 2. An empty url2 is skipped and stays 0, and a
        ' section element that is absent sets both ranks to -1.
        If Not (listingS1 Is Nothing) Then
            For Each element In listingS1.GetElementsByTagName("LI")
                cnt = cnt + 1
                If listS1Count = 0 And InStr(element.InnerText, url) > 0 Then
                    listS1Count = cnt
                End If
                If listS1Count_S = 0 And url2 <> "" And InStr(element.InnerText, url2) > 0 Then
                    listS1Count_S = cnt
                End If
            Next
        Else
            listS1Count = -1
            listS1Count_S = -1
        End If

        ' The same position scan, applied to the second section.
        cnt = 0
        If Not (listingS2 Is Nothing) Then
            For Each element In listingS2.GetElementsByTagName("LI")
                cnt = cnt + 1
                If listS2Count = 0 And InStr(element.InnerText, url) > 0 Then
                    listS2Count = cnt
                End If
                If listS2Count_S = 0 And url2 <> "" And InStr(element.InnerText, url2) > 0 Then
                    listS2Count_S = cnt
                End If
            Next
        Else
            listS2Count = -1
            listS2Count_S = -1
        End If

        ' The same position scan, applied to the third section.
        cnt = 0
        If Not (listingS3 Is Nothing) Then
            For Each element In listingS3.GetElementsByTagName("LI")
                cnt = cnt + 1
                If listS3Count = 0 And InStr(element.InnerText, url) > 0 Then
                    listS3Count = cnt
                End If
                If listS3Count_S = 0 And url2 <> "" And InStr(element.InnerText, url2) > 0 Then
                    listS3Count_S = cnt
                End If
            Next
        Else
            listS3Count = -1
            listS3Count_S = -1
        End If

        ' The same position scan, applied to the web result list.
        cnt = 0
        If Not (listingWeb Is Nothing) Then
            For Each element In listingWeb.GetElementsByTagName("LI")
                cnt = cnt + 1
                If webCount = 0 And InStr(element.InnerText, url) > 0 Then
                    webCount = cnt
                End If
                If webCount_S = 0 And url2 <> "" And InStr(element.InnerText, url2) > 0 Then
                    webCount_S = cnt
                End If
            Next
        Else
            webCount = -1
            webCount_S = -1
        End If

        rankS1 = listS1Count
        rankS2 = listS2Count
        rankS3 = listS3Count

        rankweb = webCount
        ' Yahoo results are not split into place entries here, so both MEO ranks are always 0.
        rankmeo = 0

        rank2S1 = listS1Count_S
        rank2S2 = listS2Count_S
        rank2S3 = listS3Count_S

        rank2web = webCount_S
        rank2meo = 0

        ' The result is always True, and the callers in Button1_Click ignore it.
        Return True
    End Function
    '
    '   Google
    '
    '
    Private Function CheckRankingGoogle(ByVal context As HtmlDocument, ByVal url As String, ByVal url2 As String, ByRef rankS1 As Integer, ByRef rankS2 As Integer, ByRef rankS3 As Integer, ByRef rankweb As Integer, ByRef rankmeo As Integer, ByRef rank2S1 As Integer, ByRef rank2S2 As Integer, ByRef rank2S3 As Integer, ByRef rank2web As Integer, ByRef rank2meo As Integer) As Boolean
        ' Mirrors CheckRankingYahoo using Google's section ids. In addition, it splits the web
        ' list into place entries and ordinary entries.
        Dim element As HtmlElement
        Dim meoCount As Integer = 0
        Dim meoCount_S As Integer = 0
        Dim cnt As Integer
        Dim meoCnt As Integer
        '-------
        Dim listingS1 As HtmlElement = context.GetElementById("tads")
        ' The counters start at 0, which means not found, and are set to -1 only when a section
        ' element is absent.
        Dim listS1Count As Integer = 0
        Dim listS1Count_S As Integer = 0
        Dim listingS2 As HtmlElement = context.GetElementById("tadsb")
        Dim listS2Count As Integer = 0
        Dim listS2Count_S As Integer = 0
        Dim listingS3 As HtmlElement = context.GetElementById("mbend")
        Dim listS3Count As Integer = 0
        Dim listS3Count_S As Integer = 0

        Dim webCount As Integer = 0
        Dim webCount_S As Integer = 0
        Dim listingWeb As HtmlElement = context.GetElementById("ires")

        ' 画面解析
        cnt = 0
        ' The same first-match position scan as in CheckRankingYahoo, applied to the first
        ' section.
        If Not (listingS1 Is Nothing) Then
            For Each element In listingS1.GetElementsByTagName("LI")
                cnt = cnt + 1
                If listS1Count = 0 And InStr(element.InnerText, url) > 0 Then
                    listS1Count = cnt
                End If
                If listS1Count_S = 0 And url2 <> "" And InStr(element.InnerText, url2) > 0 Then
                    listS1Count_S = cnt
                End If
            Next
        Else
            listS1Count = -1
            listS1Count_S = -1
        End If

        cnt = 0
        If Not (listingS2 Is Nothing) Then
            For Each element In listingS2.GetElementsByTagName("LI")
                cnt = cnt + 1
                If listS2Count = 0 And InStr(element.InnerText, url) > 0 Then
                    listS2Count = cnt
                End If
                If listS2Count_S = 0 And url2 <> "" And InStr(element.InnerText, url2) > 0 Then
                    listS2Count_S = cnt
                End If
            Next
        Else
            listS2Count = -1
            listS2Count_S = -1
        End If

        cnt = 0
        If Not (listingS3 Is Nothing) Then
            For Each element In listingS3.GetElementsByTagName("LI")
                cnt = cnt + 1
                If listS3Count = 0 And InStr(element.InnerText, url) > 0 Then
                    listS3Count = cnt
                End If
                If listS3Count_S = 0 And url2 <> "" And InStr(element.InnerText, url2) > 0 Then
                    listS3Count_S = cnt
                End If
            Next
        Else
            listS3Count = -1
            listS3Count_S = -1
        End If

        ' Place entries and ordinary entries each have their own counter, so each rank counts only
        ' its own kind. For example, the LIs ordinary, place, place containing url, ordinary
        ' containing url give an MEO rank of 2 and a web rank of 2.
        cnt = 0
        meoCnt = 0
        If Not (listingWeb Is Nothing) Then
            For Each element In listingWeb.GetElementsByTagName("LI")
                ' An LI counts as a place entry when its text contains the place-page marker
                ' string. The test is repeated below to choose which rank a match sets.
                If InStr(element.InnerText, "プレイスページ") > 0 Then
                    meoCnt = meoCnt + 1
                Else
                    cnt = cnt + 1
                End If

                If InStr(element.InnerText, url) > 0 Then
                    If InStr(element.InnerText, "プレイスページ") > 0 Then
                        If meoCount = 0 Then
                            meoCount = meoCnt
                        End If
                    Else
                        If webCount = 0 Then
                            webCount = cnt
                        End If
                    End If

                End If

                ' The second URL uses the same split but is skipped when empty, leaving its ranks
                ' at 0.
                If url2 <> "" And InStr(element.InnerText, url2) > 0 Then
                    If InStr(element.InnerText, "プレイスページ") > 0 Then
                        If meoCount_S = 0 Then
                            meoCount_S = meoCnt
                        End If
                    Else
                        If webCount_S = 0 Then
                            webCount_S = cnt
                        End If
                    End If

                End If

            Next
        Else
            ' When the web list is absent, all four web and MEO ranks become -1.
            webCount = -1
            webCount_S = -1
            meoCount = -1
            meoCount_S = -1
        End If

        rankS1 = listS1Count
        rankS2 = listS2Count
        rankS3 = listS3Count
        rankweb = webCount
        rankmeo = meoCount

        rank2S1 = listS1Count_S
        rank2S2 = listS2Count_S
        rank2S3 = listS3Count_S
        rank2web = webCount_S
        rank2meo = meoCount_S

        Return True
    End Function
    ''' <summary>
    ''' Checks, without changing anything, that the page's location element contains the requested
    ''' location text. Button1_Click rejects an empty location, so the substring test never runs
    ''' with an empty search string.
    ''' </summary>
    Private Function setLocationYahoo(ByVal context As HtmlDocument, ByVal locationstr As String) As Boolean

        Dim el As HtmlElement = context.GetElementById("pbwlocation")
        If el Is Nothing OrElse Not (InStr(el.InnerText, locationstr) > 0) Then
            MsgBox("現在地が異なります。このまま画面を操作し、設定してください。")
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Writes the location into the value attribute of the form's first child and invokes OnSubmit.
    ''' It returns True without waiting for any page that the submit may load.
    ''' </summary>
    Private Function setLocationGoogle(ByVal context As HtmlDocument, ByVal locationstr As String) As Boolean
        Dim el As HtmlElement = context.GetElementById("change_location_form")
        If el Is Nothing OrElse el.FirstChild Is Nothing Then
            MsgBox("現在地が異なります。このまま画面を操作し、設定してください。")
            Return False
        End If
        ' This assumes the first child is the location input; the code does not check its tag.
        el.FirstChild.SetAttribute("value", locationstr)

        el.InvokeMember("OnSubmit")

        Return True
    End Function


    ''' <summary>
    ''' The only place settings are saved, so the changes made by Button2_Click and Button3_Click
    ''' persist only if the form closes normally.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Restores the tier from the stored key without showing a message, then reloads the last
    ''' keyword list under the cap of that tier.
    ''' </summary>
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim cnt As Integer
        Dim tmpstr As String

        Select Case My.Settings.SerialKey
            Case ("k2TTJF45")
                AgreeMode = 1
                Me.Text = "PPCランキングチェッカー（スタンダード版）"
                cMaxKeyword = 100
            Case ("wrbSYAPR")
                AgreeMode = 2
                Me.Text = "PPCランキングチェッカー（ハイグレード版）"
                cMaxKeyword = 300
            Case ("NE1Yno4v")
                AgreeMode = 3
                Me.Text = "PPCランキングチェッカー（プレミアム版）"
                cMaxKeyword = 500
            Case Else
                AgreeMode = 0
                Me.Text = "PPCランキングチェッカー（評価版）"
                cMaxKeyword = 5
        End Select

        ' An empty or missing stored path is skipped silently, leaving the list empty.
        If Not My.Settings.ListFilename = "" AndAlso My.Computer.FileSystem.FileExists(My.Settings.ListFilename) Then
            OpenFileDialog1.FileName = My.Settings.ListFilename
            ' Same read loop as Button3_Click. The list is not cleared first because it is empty
            ' at startup.
            FileOpen(1, OpenFileDialog1.FileName, OpenMode.Input)
            cnt = 0
            Do While Not EOF(1)
                tmpstr = LineInput(1)

                KeywordListBox.Items.Add(tmpstr)

                cnt += 1
                If cnt >= cMaxKeyword Then
                    Exit Do
                End If
            Loop

            FileClose({1})
        End If

        ' The size is set after loading, which overrides the size the form was created with.
        Me.Width = 1200
        Me.Height = 850
    End Sub
End Class
