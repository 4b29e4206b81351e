Imports System.Reflection

''' <summary>
''' Lays out a program folder as a user has it: root/app holds the built program and its updater,
''' root/inputdata the sample data, and the working directory is root/app. The main form is made by
''' the program's own start (My.Application's OnCreateMainForm) and shown, which runs Form1_Load.
''' </summary>
Public Class AppFolder
    Implements IDisposable

    Public ReadOnly Root As String
    Public ReadOnly App As String
    Private ReadOnly previousDir As String

    Public Sub New(Optional userFiles As Dictionary(Of String, String) = Nothing)
        Root = Path.Combine(Path.GetTempPath(), "opetest_" & Guid.NewGuid().ToString("N"))
        App = Path.Combine(Root, "app")
        Directory.CreateDirectory(App)
        Dim here As String = AppDomain.CurrentDomain.BaseDirectory
        For Each name In {"anomupdater.exe", "Newtonsoft.Json.dll"}
            File.Copy(Path.Combine(here, name), Path.Combine(App, name))
        Next
        Dim input As String = Path.Combine(Root, "inputdata")
        Directory.CreateDirectory(input)
        For Each f In Directory.GetFiles(Path.Combine(here, "..", "..", "..", "inputdata"))
            File.Copy(f, Path.Combine(input, Path.GetFileName(f)))
        Next
        If userFiles IsNot Nothing Then
            Directory.CreateDirectory(Path.Combine(Root, "userdata"))
            For Each kv In userFiles
                File.WriteAllText(Path.Combine(Root, "userdata", kv.Key), kv.Value)
            Next
        End If
        previousDir = Environment.CurrentDirectory
        Environment.CurrentDirectory = App
    End Sub

    Public Function UserFile(name As String) As String
        Return Path.Combine(Root, "userdata", name)
    End Function

    ''' <summary>Rewrites one of the sample input files before the start.</summary>
    Public Sub EditInput(name As String, edit As Func(Of String, String))
        Dim inputFile As String = Path.Combine(Root, "inputdata", name)
        File.WriteAllText(inputFile, edit(File.ReadAllText(inputFile)))
    End Sub

    ''' <summary>Starts the main form the way the program does and shows it.</summary>
    Public Function Start() As Arknights_GlowObjective.OperatorManagement
        Dim asm As Assembly = GetType(Arknights_GlowObjective.OperatorManagement).Assembly
        Dim appType As Type = asm.GetType("Arknights_GlowObjective.My.MyApplication")
        Dim myApp As Object = Activator.CreateInstance(appType, True)
        appType.GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(myApp, Nothing)
        Dim form = DirectCast(appType.GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(myApp), Arknights_GlowObjective.OperatorManagement)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Starts the program in a new folder, runs the body and closes every form.</summary>
    Public Shared Sub Run(body As Action(Of AppFolder, Arknights_GlowObjective.OperatorManagement), Optional userFiles As Dictionary(Of String, String) = Nothing, Optional prepare As Action(Of AppFolder) = Nothing)
        Using folder As New AppFolder(userFiles)
            If prepare IsNot Nothing Then prepare(folder)
            Dim form = folder.Start()
            Try
                body(folder, form)
            Finally
                For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(o) o IsNot form).ToList()
                    f.Dispose()
                Next
                If Not form.IsDisposed Then form.Close()
            End Try
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.CurrentDirectory = previousDir
        Try
            Directory.Delete(Root, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
