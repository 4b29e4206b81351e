' Uploads the operator data file to a web API and shows the id the server returns as a shareable
' link. On open, an id stored at the Config.UserShareID path becomes the link. The share button
' reads the file at Config.Useropejson and posts it through SaveCharacterDataAsync along with any
' stored id. It then saves the returned id and refreshes the link and the status. The link label
' and copy button both act on the link text, so an empty link does nothing.
Imports System.IO
Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class Form14_ShareForm

    ''' <summary>
    ''' One client serves every upload made from this form, and goes with it.
    ''' </summary>
    Private ReadOnly _httpClient As New HttpClient()

    ''' <summary>
    ''' Releases the shared client only on explicit disposal, not on the finalizer path, then lets
    ''' the base form free its controls.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then _httpClient.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    ' Cloud Functions API (the base address is the ShareApiBaseUrl setting)
    Private Const SAVE_ENDPOINT As String = "/saveCharacterDataHttp"

    Public Sub New()
        Me.Text = "Arknights オペレータデータ共有"

        Me.Size = New System.Drawing.Size(500, 330)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.BackColor = Color.FromArgb(42, 42, 42)
        Me.ForeColor = Color.White
        Me.Font = New Font("Arial", 9)

        ' The controls must exist before LoadSavedId runs, because that method writes the link
        ' label's text.
        CreateControls()
        LoadSavedId()
    End Sub

    Private Sub CreateControls()
        titleLabel = New Label() With {
            .Text = "Arknights オペレータデータ共有",
            .Location = New Point(10, 10),
            .Size = New Size(460, 40),
            .TextAlign = ContentAlignment.MiddleCenter,
            .Font = New Font("Arial", 16, FontStyle.Bold),
            .BackColor = Color.FromArgb(26, 26, 26)
        }
        Me.Controls.Add(titleLabel)

        urlLabel = New Label() With {
            .Text = "共有URL:",
            .Location = New Point(20, 70),
            .Size = New Size(100, 25),
            .ForeColor = Color.LightGray,
            .Font = New Font("Arial", 11)
        }
        Me.Controls.Add(urlLabel)

        urlLinkLabel = New LinkLabel() With {
            .Text = "",
            .Location = New Point(30, 100),
            .Size = New Size(430, 17),
            .LinkColor = Color.FromArgb(74, 144, 226),
            .ActiveLinkColor = Color.LightBlue,
            .BackColor = Color.FromArgb(51, 51, 51),
            .TextAlign = ContentAlignment.MiddleLeft,
            .BorderStyle = BorderStyle.FixedSingle,
            .LinkBehavior = LinkBehavior.HoverUnderline
        }
        AddHandler urlLinkLabel.LinkClicked, AddressOf UrlLinkLabel_LinkClicked
        Me.Controls.Add(urlLinkLabel)

        copyButton = New Button() With {
            .Text = "URLコピー",
            .Location = New Point(290, 140),
            .Size = New Size(80, 30),
            .BackColor = Color.FromArgb(51, 51, 51),
            .FlatStyle = FlatStyle.Flat
        }
        copyButton.FlatAppearance.BorderColor = Color.FromArgb(85, 85, 85)
        AddHandler copyButton.Click, AddressOf CopyButton_Click
        Me.Controls.Add(copyButton)

        shareButton = New Button() With {
            .Text = "データを共有",
            .Location = New Point(130, 200),
            .Size = New Size(140, 40),
            .BackColor = Color.FromArgb(74, 144, 226),
            .FlatStyle = FlatStyle.Flat,
            .Font = New Font("Arial", 12, FontStyle.Bold)
        }
        shareButton.FlatAppearance.BorderColor = Color.FromArgb(74, 144, 226)
        AddHandler shareButton.Click, AddressOf ShareButton_Click
        Me.Controls.Add(shareButton)

        statusLabel = New Label() With {
            .Text = "",
            .Location = New Point(20, 260),
            .Size = New Size(370, 20),
            .ForeColor = Color.LightGray,
            .TextAlign = ContentAlignment.MiddleCenter
        }
        Me.Controls.Add(statusLabel)
    End Sub

    Private Sub UrlLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' Empty text means no id has been loaded or shared yet, so there is nothing to open.
        If Not String.IsNullOrEmpty(urlLinkLabel.Text) Then
            Try
                System.Diagnostics.Process.Start(urlLinkLabel.Text)
            Catch ex As Exception
                ' Runtimes that do not shell-execute by default reject a bare URL, so cmd's start
                ' opens it instead. The & is escaped as ^& so that cmd does not split the URL at a
                ' query separator.
                Dim target As String = urlLinkLabel.Text.Replace("&", "^&")
                Dim psi As New ProcessStartInfo("cmd", $"/c start {target}") With {.CreateNoWindow = True}
                Process.Start(psi)
            End Try
        End If
    End Sub

    Private Sub CopyButton_Click(sender As Object, e As EventArgs)
        If Not String.IsNullOrEmpty(urlLinkLabel.Text) Then
            Clipboard.SetText(urlLinkLabel.Text)
            statusLabel.Text = "URLをクリップボードにコピーしました"

            ' Each copy starts its own one-shot timer, which clears the status after 3 seconds and
            ' disposes itself. With repeated clicks, the earliest timer clears the label first.
            Dim timer As New Timer() With {.Interval = 3000}
            AddHandler timer.Tick, Sub(s, args)
                                       statusLabel.Text = ""
                                       timer.Stop()
                                       timer.Dispose()
                                   End Sub
            timer.Start()
        End If
    End Sub

    Private Sub LoadSavedId()
        Try
            ' A missing id file and a blank one both leave the link empty.
            If File.Exists(Config.UserShareID) Then
                Dim savedId As String = File.ReadAllText(Config.UserShareID).Trim()
                If Not String.IsNullOrEmpty(savedId) Then
                    urlLinkLabel.Text = GetShareUrl(savedId)
                End If
            End If
        Catch ex As Exception
            ' A read failure only shows a message; the form still opens.
            MessageBox.Show($"ID読み込みエラー: {ex.Message}", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function GetShareUrl(id As String) As String
        ' The id is percent-encoded as a query value, so "a b&c" becomes d=a%20b%26c.
        Return $"https://rosterlink.example/view/?d={Uri.EscapeDataString(id)}"
    End Function

    Private Async Sub ShareButton_Click(sender As Object, e As EventArgs)
        ' The button stays disabled while the post is awaited, so a second click cannot start
        ' another post. Finally re-enables it on every path, including the early Return.
        shareButton.Enabled = False
        statusLabel.Text = "データを送信中..."

        Try
            If Not File.Exists(Config.Useropejson) Then
                MessageBox.Show("ユーザーデータファイルが見つかりません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                statusLabel.Text = "エラーが発生しました。"
                Return
            End If
            Dim jsonContent As String = File.ReadAllText(Config.Useropejson)

            Dim existingId As String = Nothing
            If File.Exists(Config.UserShareID) Then
                ' A blank id file trims to empty, which SaveCharacterDataAsync treats as no id, so
                ' the data is sent as a new share.
                existingId = File.ReadAllText(Config.UserShareID).Trim()
            End If

            Dim newId As String = Await SaveCharacterDataAsync(jsonContent, existingId)

            If Not String.IsNullOrEmpty(newId) Then
                ' The stored id is sent as existingId on the next share.
                File.WriteAllText(Config.UserShareID, newId)
                urlLinkLabel.Text = GetShareUrl(newId)
                statusLabel.Text = $"データが共有されました。最終共有: {DateTime.Now.ToString("yyyy/MM/dd HH:mm")}"
            End If
        Catch ex As Exception
            ' Failures from SaveCharacterDataAsync arrive here already prefixed with the API error
            ' text.
            MessageBox.Show($"共有処理エラー: {ex.Message}", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            statusLabel.Text = "エラーが発生しました。"
        Finally
            shareButton.Enabled = True
        End Try
    End Sub

    ' Cloud Functions API呼び出し処理
    Private Async Function SaveCharacterDataAsync(jsonData As String, Optional existingId As String = Nothing) As Task(Of String)
        Try
            Dim apiUrl As String = My.Settings.ShareApiBaseUrl & SAVE_ENDPOINT
            Dim content As HttpContent

            ' With no id, the file text is posted unchanged. With an id, the body becomes an
            ' object holding "id" and "data", so the file must then contain a JSON array or
            ' JArray.Parse throws.
            If String.IsNullOrEmpty(existingId) Then
                content = New StringContent(jsonData, Encoding.UTF8, "application/json")
            Else
                Dim requestObj As New JObject()
                requestObj("id") = existingId

                Dim jsonArray As JArray = JArray.Parse(jsonData)
                requestObj("data") = jsonArray

                content = New StringContent(requestObj.ToString(), Encoding.UTF8, "application/json")
            End If

            Dim response As HttpResponseMessage = Await _httpClient.PostAsync(apiUrl, content)
            ' A non-success status throws here and reaches the catch below.
            response.EnsureSuccessStatusCode()

            Dim responseContent As String = Await response.Content.ReadAsStringAsync()

            Dim responseObj As JObject = JObject.Parse(responseContent)
            ' The response must be a JSON object with an "id" field, whose value is returned as
            ' text.
            Return responseObj("id").ToString()

        Catch ex As Exception
            ' Every failure, from parsing, the network or the status check, is rethrown as a plain
            ' Exception whose message carries the original one.
            Throw New Exception($"API通信エラー: {ex.Message}")
        End Try
    End Function

End Class
