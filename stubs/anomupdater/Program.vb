' Stand-in for the updater (anomupdater.exe) that the program starts and waits for; the real one
' downloads from the internet, which can't be reached here. It reads transfer.json from its
' working folder. For each check group, unless CheckFlg is "True" and the group's marker file is
' under a day old, it copies each listed file whose content differs from the one in the folder
' named by the ANOMUPDATER_SOURCE environment variable into the marker's folder, then writes the
' marker. Without that variable it only writes the markers.
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports Newtonsoft.Json

Module Program

    Public Class TransferFileList
        Public Property ProcessId As Integer
        Public Property ExeKillCheck As Boolean
        Public Property GitCheckList As New List(Of GitCheck)
    End Class

    Public Class GitCheck
        Public Property FileList As New List(Of String)
        Public Property CheckFilePath As String = ""
        Public Property CheckFlg As String
    End Class

    Function Main() As Integer
        If Not File.Exists("transfer.json") Then
            Console.Error.WriteLine("transfer.json not found")
            Return 1
        End If
        Dim transfer As TransferFileList = JsonConvert.DeserializeObject(Of TransferFileList)(File.ReadAllText("transfer.json"))
        Dim source As String = Environment.GetEnvironmentVariable("ANOMUPDATER_SOURCE")

        For Each check As GitCheck In transfer.GitCheckList
            ' The program writes Windows paths; they are read with this system's separator.
            Dim marker As String = Path.GetFullPath(check.CheckFilePath.Replace("\"c, Path.DirectorySeparatorChar))
            If check.CheckFlg = "True" AndAlso File.Exists(marker) AndAlso File.GetLastWriteTime(marker) > DateTime.Now.AddDays(-1) Then
                Continue For
            End If
            Dim targetDir As String = Path.GetDirectoryName(marker)
            Directory.CreateDirectory(targetDir)
            If Not String.IsNullOrEmpty(source) Then
                For Each name As String In check.FileList
                    Dim fromPath As String = Path.Combine(source, name)
                    Dim toPath As String = Path.Combine(targetDir, name)
                    If File.Exists(fromPath) AndAlso Not (File.Exists(toPath) AndAlso File.ReadAllBytes(fromPath).SequenceEqual(File.ReadAllBytes(toPath))) Then
                        ' A running program keeps its old file open, so the old one is removed first.
                        If File.Exists(toPath) Then File.Delete(toPath)
                        File.Copy(fromPath, toPath)
                        Console.WriteLine("updated " & toPath)
                    End If
                Next
            End If
            File.WriteAllText(marker, DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"))
        Next
        Return 0
    End Function

End Module
