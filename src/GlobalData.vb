' Data classes and file helpers. DataSave writes text or indented JSON to a path fixed at
' construction, and JsonDataInOut writes or reads JSON at any path. LanguageData turns a
' tab-separated language file into lookup dictionaries. Its constructor sets the column index
' before loading, because every parsed row reads its text from that column.
Imports System.Text
Imports Newtonsoft.Json

''' <summary>
''' The list property starts as an empty list, so callers can add items without a null check, and
''' ProcessId starts at 0.
''' </summary>
Public Class TransferFileList
    Public Property ProcessId As Integer = 0
    Public Property ExeKillCheck As Boolean
    Public Property GitCheckList As New List(Of GitCheck)
End Class

Public Class GitCheck
    Public Property FileList As New List(Of String)
    Public Property CheckFilePath As String = ""
    Public Property CheckFlg As String
End Class

Public Class DataSave
    Public Property FilePath As String
    Public Sub New(fPath As String)
        Me.FilePath = fPath
    End Sub
    Public Sub WriteToFile(writeText As StringBuilder)

        If Not IO.Directory.Exists("..\userdata\") Then
            IO.Directory.CreateDirectory("..\userdata\")
        End If

        Using sr As New IO.StreamWriter(Me.FilePath, False)
            sr.Write(writeText.ToString)
        End Using
    End Sub

    Public Sub WriteToJson(writeClass As Object)

        If Not IO.Directory.Exists("..\userdata\") Then
            IO.Directory.CreateDirectory("..\userdata\")
        End If

        Using sr As New IO.StreamWriter(Me.FilePath + ".json", False)
            Dim writeString As String =
                JsonConvert.SerializeObject(writeClass, Formatting.Indented)
            sr.Write(writeString)
        End Using
    End Sub
End Class

Public Class JsonDataInOut

    ''' <summary>
    ''' Creates the parent folder that filePath itself names before overwriting the file, so a new
    ''' path at any depth works.
    ''' </summary>
    Public Shared Sub WriteToJson(filePath As String, writeClass As Object)

        Dim dirName As String = IO.Directory.GetParent(filePath).FullName
        If Not IO.Directory.Exists(dirName) Then
            IO.Directory.CreateDirectory(dirName)
        End If

        Using sr As New IO.StreamWriter(filePath, False)
            Dim writeString As String = JsonConvert.SerializeObject(writeClass, Formatting.Indented)
            sr.Write(writeString)
        End Using
    End Sub

    ''' <summary>
    ''' Deserializes the whole file as List(Of T) when listFlg is True (the default), else as one T,
    ''' and skips JSON properties that have no matching member. The result is typed Object, so
    ''' callers cast it: LoadDataFromJsonFile(Of GitCheck)(p) yields a List(Of GitCheck). A missing
    ''' file throws from ReadAllText.
    ''' </summary>
    Public Shared Function LoadDataFromJsonFile(Of T)(
        filePath As String,
        Optional listFlg As Boolean = True) As Object

        Dim settingList As Object

        Dim jsonString As String = IO.File.ReadAllText(filePath)

        Dim jsonSetting As New JsonSerializerSettings With {
            .MissingMemberHandling = MissingMemberHandling.Ignore
            }

        If listFlg = True Then
            settingList =
                JsonConvert.DeserializeObject(
                        Of List(Of T))(jsonString, jsonSetting)
        Else
            settingList =
                JsonConvert.DeserializeObject(
                        Of T)(jsonString, jsonSetting)
        End If

        Return settingList
    End Function

End Class


Public Class LanguageData

    Public systemLang As New Dictionary(Of Short, String)
    Public opeNameLang As New Dictionary(Of String, String)  '名前 作品名ごと,ノーマルは先頭に*
    Public mateNameLang As New Dictionary(Of Short, String)
    Public classLang As New Dictionary(Of Short, String)
    ''' <summary>
    ''' Holds one dictionary per class id, sized by the [Class] section; the profession sections
    ''' fill slots 0 to 7.
    ''' </summary>
    Public byUseLang() As Dictionary(Of Short, String)
    Public raceLang As New Dictionary(Of Short, String)
    Public placeLang As New Dictionary(Of Short, String)
    Public sexLang As New Dictionary(Of Short, String)
    Public factionLang As New Dictionary(Of Short, String)

    Private Property LangMode() As Short

    Public Sub New(mode As Short, filePath As String)
        LangMode = mode
        LoadLanguageData(filePath)
    End Sub


    ''' <summary>
    ''' Row 0 is skipped because the loop reads ln(i + 1), so it can hold a header. A row whose
    ''' first column contains "[" switches the section. An unrecognised bracket row keeps the
    ''' previous section and is itself dropped, and rows before any header go to systemLang. Other
    ''' rows add column 0 as key with column LangMode as text: "2&lt;tab&gt;x&lt;tab&gt;y" under
    ''' [Sniper] with LangMode 2 adds 2 → "y" to byUseLang(3).
    ''' </summary>
    Public Sub LoadLanguageData(filePath As String)
        Dim ln() As String = LoadLibrary.LoadCSVFile(filePath)

        Dim dllFlg As Integer = 0

        classLang.Clear()
        ' The array itself is kept here, since the [Class] section replaces its dictionaries
        ' anyway.
        If IsNothing(byUseLang) = False Then
            For i As Integer = 0 To byUseLang.Count - 1
                byUseLang(i).Clear()
            Next

        End If

        systemLang.Clear()
        sexLang.Clear()
        raceLang.Clear()
        factionLang.Clear()
        placeLang.Clear()
        opeNameLang.Clear()
        mateNameLang.Clear()

        For i As Integer = 0 To ln.Length() - 2

            Dim txtRange As String() = Split(ln(i + 1), vbTab)
            Dim checkRange As New Dictionary(Of Long, Long)

            If InStr(txtRange(0), "[") <> 0 Then

                Select Case txtRange(0)
                    Case "[System]"
                        dllFlg = 0
                    Case "[Sex]"
                        dllFlg = 1
                    Case "[Class]"
                        dllFlg = 2
                    Case "[Vanguard]"
                        dllFlg = 3
                    Case "[Sniper]"
                        dllFlg = 6
                    Case "[Medic]"
                        dllFlg = 8
                    Case "[Caster]"
                        dllFlg = 7
                    Case "[Guard]"
                        dllFlg = 4
                    Case "[Defender]"
                        dllFlg = 5
                    Case "[Supporter]"
                        dllFlg = 9
                    Case "[Specialist]"
                        dllFlg = 10
                    Case "[Race]"
                        dllFlg = 11
                    Case "[Faction]"
                        dllFlg = 12
                    Case "[Place]"
                        dllFlg = 13
                    Case "[Operator]"
                        dllFlg = 14
                    Case "[Material]"
                        dllFlg = 15
                End Select

            Else

                Select Case dllFlg
                    Case 0
                        ' Keys are converted from text to Short implicitly, so a non-numeric or
                        ' duplicate key throws and stops the load. Only opeNameLang takes text
                        ' keys.
                        systemLang.Add(txtRange(0), txtRange(LangMode))
                    Case 1
                        sexLang.Add(txtRange(0), txtRange(LangMode))
                    Case 2
                        classLang.Add(txtRange(0), txtRange(LangMode))
                        ' ReDim Preserve resizes the array to key + 1 slots. Earlier dictionaries
                        ' survive only while class ids ascend, because a smaller id cuts off
                        ' higher slots. [Class] must come before the profession sections, which
                        ' index slots 0 to 7 directly.
                        ReDim Preserve byUseLang(txtRange(0))

                        byUseLang(txtRange(0)) = New Dictionary(Of Short, String)
                    Case 3
                        byUseLang(0).Add(txtRange(0), txtRange(LangMode))
                    Case 6
                        byUseLang(3).Add(txtRange(0), txtRange(LangMode))
                    Case 8
                        byUseLang(5).Add(txtRange(0), txtRange(LangMode))
                    Case 7
                        byUseLang(4).Add(txtRange(0), txtRange(LangMode))
                    Case 4
                        byUseLang(1).Add(txtRange(0), txtRange(LangMode))
                    Case 5
                        byUseLang(2).Add(txtRange(0), txtRange(LangMode))
                    Case 9
                        byUseLang(6).Add(txtRange(0), txtRange(LangMode))
                    Case 10
                        byUseLang(7).Add(txtRange(0), txtRange(LangMode))
                    Case 11
                        raceLang.Add(txtRange(0), txtRange(LangMode))
                    Case 12
                        factionLang.Add(txtRange(0), txtRange(LangMode))
                    Case 13
                        placeLang.Add(txtRange(0), txtRange(LangMode))
                    Case 14
                        opeNameLang.Add(txtRange(0), txtRange(LangMode))
                    Case 15
                        mateNameLang.Add(txtRange(0), txtRange(LangMode))
                End Select
            End If
        Next

    End Sub

End Class
