' Checks a GitHub repository for newer input files and, after the user agrees in a dialog,
' downloads them into a local folder. UpdateFilesIfModified drives the flow: it reads a marker
' file's write time, asks the repository API for its last push time, builds a path-to-bytes
' dictionary of files whose SHA-256 differs from the local copy, backs up the folder's files, then
' writes the new bytes. All requests go through one shared HttpClient whose headers the
' constructor sets, and every network call blocks on .Result.
Imports System.Net.Http
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports System.Security.Cryptography

Public Class GitHubFileUpdater
    Private Property OwnerName As String
    Private Property RepositoryName As String
    Private Property BranchName As String
    Private Property LocalFolderPath As String
    Private Property LastCheckFilePath As String
    ''' <summary>
    ''' Created once per instance and reused for the API listing, the repository lookup and every
    ''' file download.
    ''' </summary>
    Private ReadOnly Client As New System.Net.Http.HttpClient
    Public Sub New()
        Me.OwnerName = "ExampleRepoOwner"
        Me.RepositoryName = "InputItem"
        Me.BranchName = "main"
        Me.LocalFolderPath = Config.Inputdir
        Me.LastCheckFilePath = Config.LastCheckDate_input
        ClientAddHeader(Client)
    End Sub
    ''' <summary>
    ''' Returns True only when the user pressed OK and the changed files were written; a recent
    ''' marker, an unchanged repository, an empty or failed listing, or Cancel all return False.
    ''' </summary>
    Public Function UpdateFilesIfModified(Optional fileCheck As Boolean = True) As Boolean
        Dim UpdateCheck As Boolean = False
        Dim LastCheckDate As Date
        Dim LastUpdateDate As Date
        ' When fileCheck is False, or no marker exists, LastCheckDate keeps its default (Nothing)
        ' and the repository is always queried.
        If fileCheck = True AndAlso System.IO.File.Exists(LastCheckFilePath) Then
            LastCheckDate = System.IO.File.GetLastWriteTime(LastCheckFilePath)
            ' The marker's write time is later set to the push time, so this one-day window counts
            ' from the last recorded push rather than the last run.
            If Date.Now <= LastCheckDate.AddDays(1) Then
                Return False
            End If
        End If
        LastUpdateDate = GetLastRepositoryUpdateTimestamp()
        ' A failed lookup yields Nothing, which is never greater than a real marker time, so
        ' nothing is listed unless there was no marker time.
        If LastCheckDate = Nothing OrElse LastUpdateDate > LastCheckDate Then
            Dim DlList2 As New Dictionary(Of String, Byte())
            Dim filelist As String = UpdateDownloadListOnRepoChange(DlList2)
            ' Empty when no file differs or when the listing or any download failed.
            If filelist <> "" Then
                Dim result As DialogResult = MessageBox.Show($"We have found the updates for the below files. Download it.{vbCrLf}{vbCrLf}{filelist}", "DownloadCheck", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                If result = DialogResult.OK Then
                    If Not Directory.Exists(LocalFolderPath) Then
                        Directory.CreateDirectory(LocalFolderPath)
                    ElseIf Directory.GetFiles(LocalFolderPath).Count > 0 Then

                        ' The name has one-second resolution, for example old_20240102030405 (the
                        ' date is only an example).
                        Dim newFolderName As String = $"old_{DateTime.Now.ToString("yyyyMMddHHmmss")}"
                        Dim newFolderPath As String = System.IO.Path.Combine(LocalFolderPath, "backup", newFolderName)
                        Directory.CreateDirectory(newFolderPath)

                        For Each sourceFilePath As String In Directory.GetFiles(LocalFolderPath)
                            Dim destinationFilePath As String = System.IO.Path.Combine(newFolderPath, IO.Path.GetFileName(sourceFilePath))
                            File.Copy(sourceFilePath, destinationFilePath)
                        Next
                    End If
                    ' Writes every entry gathered by UpdateDownloadListOnRepoChange, overwriting
                    ' existing files.
                    SaveFile(DlList2)
                    UpdateCheck = True
                End If
            End If
            If File.Exists(LastCheckFilePath) Then
                ' Stores pushed_at as the write time so the next run's comparison uses the
                ' repository time; a failed lookup leaves the marker as it is.
                If LastUpdateDate <> Nothing Then File.SetLastWriteTime(LastCheckFilePath, LastUpdateDate)
            Else
                ' A new marker gets the current time as its write time, so the next run within a
                ' day skips the check; Dispose releases the handle that File.Create returns.
                File.Create(LastCheckFilePath).Dispose()
            End If
        End If
        Return UpdateCheck
    End Function
    ''' <summary>
    ''' Any failure, including a non-success status, bad JSON or a missing pushed_at, is caught and
    ''' gives Nothing.
    ''' </summary>
    Private Function GetLastRepositoryUpdateTimestamp() As Date
        Dim repoUri As String = $"https://api.github.com/repos/{OwnerName}/{RepositoryName}"
        Dim commitsResponse As HttpResponseMessage
        Dim commitsJson As String
        Dim lastCommit As JObject
        Dim lastRepositoryUpdateTimestamp As Date
        Try
            commitsResponse = Client.GetAsync(repoUri).Result
            If commitsResponse.IsSuccessStatusCode Then
                commitsJson = commitsResponse.Content.ReadAsStringAsync().Result
                lastCommit = JObject.Parse(commitsJson)
                ' pushed_at is ISO 8601 UTC; it is turned into local time, matching
                ' GetLastWriteTime.
                lastRepositoryUpdateTimestamp = lastCommit("pushed_at").ToObject(Of Date)().ToLocalTime()
                Return lastRepositoryUpdateTimestamp
            Else
                Throw New Exception("GitHub APIの呼び出しでエラーが発生しました。")
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills the caller's dictionary with local path to downloaded bytes and returns the changed
    ''' names, each followed by CRLF. On any exception it returns "", and the caller then ignores
    ''' entries already added.
    ''' </summary>
    Private Function UpdateDownloadListOnRepoChange(dllist As Dictionary(Of String, Byte())) As String
        Dim contentsUri As String = $"https://api.github.com/repos/{OwnerName}/{RepositoryName}/contents/inputdata"
        Dim contentsRespons As HttpResponseMessage
        Dim contentsJson As String
        Dim contents As JArray
        Dim filePath As String
        Dim fileBVal As Byte()
        Dim fileStringName As String
        Dim filelist As String = ""

        Try
            contentsRespons = Client.GetAsync(contentsUri & "?ref=" & BranchName).Result
            If contentsRespons.IsSuccessStatusCode Then
                'リポジトリ上の更新ファイルを比較して良ければ保存
                contentsJson = contentsRespons.Content.ReadAsStringAsync().Result
                contents = JArray.Parse(contentsJson)
                ' Only direct entries of the inputdata folder are handled; subfolders are skipped,
                ' not walked.
                For Each fileItem As JObject In contents
                    If fileItem("type").ToString() <> "dir" Then
                        fileStringName = fileItem("name").ToString
                        filePath = System.IO.Path.Combine(LocalFolderPath, fileStringName)
                        Dim localFileExist As Boolean = File.Exists(filePath)
                        Dim fileDownloadUrl As String = fileItem("download_url").ToString
                        ' Every file is downloaded even if unchanged, because its hash is needed
                        ' for the comparison; a failed download throws and aborts the whole
                        ' listing.
                        fileBVal = GetRepoFileContent(fileDownloadUrl)
                        Dim checksum1 = ""
                        Dim checksum2 = ""
                        If localFileExist Then
                            ' get checksum of the local file and repo file
                            checksum1 = CalculateSHAHash(filePath)
                            checksum2 = CalculateSHAHash(fileBVal)
                        End If

                        ' A file is queued when it is missing locally or its hash differs.
                        If Not localFileExist OrElse (checksum1 <> checksum2) Then
                            dllist.Add(filePath, fileBVal)
                            filelist = filelist & $"{fileStringName}{vbCrLf}"
                        End If
                    End If
                Next
            Else
                Throw New Exception("GitHubからファイルリストを取得する際にエラーが発生しました。")
            End If
            Return filelist
        Catch ex As Exception
        End Try
        Return ""
    End Function

    Private Function CalculateSHAHash(filePath As String) As String
        'Use this code when we use file directly
        Dim hash As Byte()
        Using sha256 As SHA256 = SHA256.Create()
            Using stream As FileStream = File.OpenRead(filePath)
                hash = sha256.ComputeHash(stream)
            End Using
        End Using
        ' Produces 64 lowercase hex characters, two per byte of the 32-byte digest.
        Return BitConverter.ToString(hash).Replace("-", "").ToLower()
    End Function

    Private Function CalculateSHAHash(fileContent As Byte()) As String
        ' Use this code when File content is in the memory
        If fileContent Is Nothing Then
            ' An empty result never equals a 64-character local hash, so a null download counts as
            ' changed.
            Return ""
        End If
        Dim hash As Byte()
        Using sha256 As SHA256 = SHA256.Create()
            hash = sha256.ComputeHash(fileContent)
        End Using
        Return BitConverter.ToString(hash).Replace("-", "").ToLower()
    End Function

    Private Function GetRepoFileContent(downloadUrl As String) As Byte()
        Dim downloadResponse As HttpResponseMessage = Client.GetAsync(downloadUrl).Result
        If downloadResponse.IsSuccessStatusCode Then
            Return downloadResponse.Content.ReadAsByteArrayAsync().Result
        End If
        ' Reached only on a non-success status; the caller's Catch turns this into an empty file
        ' list.
        Throw New Exception("GitHubからファイルをダウンロードする際にエラーが発生しました。")
    End Function

    Private Sub SaveFile(dllist As Dictionary(Of String, Byte()))
        For Each _fileData In dllist
            Dim filePath = _fileData.Key
            Dim filedata = _fileData.Value
            ' Null entries are skipped, leaving any existing local file as it is.
            If filedata IsNot Nothing Then
                Using stream As FileStream = File.Create(filePath)
                    stream.Write(filedata, 0, filedata.Length)
                End Using
            End If
        Next
    End Sub

    Private Sub ClientAddHeader(ByRef client As HttpClient)
        ' The GitHub API rejects requests without a User-Agent header; no-cache asks for a fresh
        ' response rather than a cached one.
        client.DefaultRequestHeaders.Add("User-Agent", "ArknightsOperatorManager/1.0")
        client.DefaultRequestHeaders.Add("Cache-Control", "no-cache")
    End Sub
End Class
