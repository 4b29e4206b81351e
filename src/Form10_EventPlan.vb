' Keeps per-event material amounts in a grid and adds them to the owned counts on the main
' OperatorManagement form. The constructor reads the event CSV into EvData. EventPlan_Load then
' builds one row per main-form material and one column per event. Calc_HaveTotal pushes row totals
' back into the main form's material grid after a cell edit, after an event is deleted, or when
' the plan is switched on. While the plan is on, the main form's owned-count cells are read-only
' and this form's title-bar buttons are hidden. SaveEventPlan writes the event columns back to the
' same CSV path.
Imports System.Text

Public Class Form10_EventPlan
    ''' <summary>
    ''' One event column read from the CSV: its name and a map from material ID to amount, holding
    ''' only the cells that were not empty.
    ''' </summary>
    Private Class EventPlanData
        Public Property EvID As String
        Public MaterialData As New Dictionary(Of Long, Long)
    End Class
    Private ReadOnly mainform As OperatorManagement
    ''' <summary>
    ''' Width of each event column; the form's width and maximum size change by this amount per
    ''' event.
    ''' </summary>
    Private Const evWidth As Integer = 65
    Private Const delBtnWd As Integer = 33
    ''' <summary>
    ''' Names of the event columns now shown; a name doubles as the column key and the Del button
    ''' suffix, so it must stay unique.
    ''' </summary>
    Private ReadOnly RegisterEvList As New Dictionary(Of String, String)
    Private ReadOnly initFlg As Boolean
    ''' <summary>
    ''' EvData stays Nothing and EvCnt stays 0 when the file is missing or fails the header check,
    ''' so EventPlan_Load adds no event columns.
    ''' </summary>
    Private ReadOnly EvData() As EventPlanData
    Private ReadOnly EvCnt As Integer
    Private ReadOnly evSaveData As New DataSave(Config.Userevitemcsv)

    Public Sub New(form As Object)
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        If IO.File.Exists(Config.Userevitemcsv) Then
            EvCnt = LoadEventPlanData(Config.Userevitemcsv, EvData)
        End If
        mainform = CType(form, OperatorManagement)
    End Sub

    ''' <summary>
    ''' Row 1 must read "ID,ev1,ev2,..." and each later row "materialID,amount1,amount2,...". For a
    ''' header "ID,A,B", EvEnd is 2, and a row "3001,5," records 3001→5 under A only. Returns the
    ''' event count and fills evDt by reference.
    ''' </summary>
    Private Function LoadEventPlanData(filePath As String, ByRef evDt() As EventPlanData)
        Dim Data() As String = LoadLibrary.LoadCSVFile(filePath)
        Dim row() As String
        Dim EvEnd As Integer
        Dim cnt As Integer
        row = Split(Data(1), ",")
        If row(0) = "ID" Then     'ファイルチェック
            EvEnd = Linq.Enumerable.Count(row) - 1
            ReDim evDt(0 To EvEnd - 1)
            For cnt = 1 To EvEnd Step 1
                evDt(cnt - 1) = New EventPlanData With {
                    .EvID = row(cnt)
                    }
            Next
        Else
            Return 0
        End If
        For cnt = 2 To Linq.Enumerable.Count(Data) - 1
            row = Split(Data(cnt), ",")
            Dim rowPos As Short = row(0)
            Dim pos As Integer
            For pos = 1 To UBound(row)
                ' Empty cells are skipped, so an event with no amount for a material has no entry
                ' for it.
                If row(pos) = "" Then

                Else
                    ' Cell position pos belongs to event pos-1; both the ID and the amount are
                    ' converted implicitly to Long.
                    evDt(pos - 1).MaterialData.Add(row(0), row(pos))
                End If
            Next
        Next
        Return EvEnd
    End Function

    Public Sub EventPlan_Load()
        Dim mateData As MainData.MaterialsData
        Dim initMateData As New Dictionary(Of String, Integer)
        Me.MinimumSize = Me.Size

        'Init Grid
        EventPlanGridView.AllowUserToAddRows = False
        EventPlanGridView.AllowUserToResizeRows = False
        EventPlanGridView.AllowUserToResizeColumns = False
        EventPlanGridView.RowHeadersVisible = False

        'Copy Material Name
        For mateCnt = 0 To mainform.mateCnt - 1
            mateData = mainform.mateData(mateCnt)
            If mateData.ID = "1000" Then            'Skip 1000 Card
            Else
                EventPlanGridView.Rows.Add()
                Dim rows As Integer = EventPlanGridView.Rows.Count - 1
                EventPlanGridView.Rows(rows).Cells(素材ID.Index).Value = mateData.ID
                initMateData.Add(mateData.ID, rows)
                EventPlanGridView.Rows(rows).Cells(素材名.Index).Style.BackColor = mainform.useColor.ItemRarity(mainform.mateData(mateCnt).Rarity + 1)
                EventPlanGridView.Rows(rows).Cells(素材名.Index).Value = mainform.LanguageData(mainform.LangMode).mateNameLang(mateData.ID)
            End If
        Next
        ' AddEventPlan appends columns in file order, so event cnt lands in column 所持数.Index + cnt
        ' + 1. Every material ID in the file must have a row, or the lookup below fails. An amount
        ' of 12000 is shown as "12,000".
        For cnt = 0 To EvCnt - 1
            Dim evD As EventPlanData = EvData(cnt)
            AddEventPlan(evD.EvID)
            For Each elem In evD.MaterialData
                Dim pos As Integer = initMateData(elem.Key)
                EventPlanGridView.Rows(pos).Cells(所持数.Index + cnt + 1).Value = String.Format("{0:#,0}", elem.Value)
            Next
        Next
        ' Totals are pushed to the main form only when the plan is already on there.
        EventPlanEnableSw.Checked = mainform.EventPlanEnableSw.Checked
        If EventPlanEnableSw.Checked Then
            Calc_HaveTotal()
        End If
    End Sub

    Private Sub EventPlanGridView_Change(sender As Object, e As DataGridViewCellEventArgs) Handles EventPlanGridView.CellValidated
        ' A blank or non-numeric entry becomes 0, and numbers are reformatted with separators,
        ' e.g. "1500" becomes "1,500". The totals are then recomputed.
        If e.ColumnIndex >= 所持数.Index Then
            Dim Value As String = EventPlanGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            If Not IsNumeric(Value) Then
                Value = 0
            End If
            If Value = "" Then
                Value = 0
            End If
            EventPlanGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = String.Format("{0:#,0}", CLng(Value))
            Call Calc_HaveTotal()
        End If
    End Sub

    ''' <summary>
    ''' For each row, sums every column from 所持数 onward. The sum goes into the main-form row with
    ''' the same material ID, and MateChange runs for that row; rows with no match are skipped.
    ''' </summary>
    Private Sub Calc_HaveTotal()
        Dim totalcnt As Long
        For rCnt = 0 To EventPlanGridView.Rows.Count - 1
            totalcnt = 0
            For colCnt = 所持数.Index To EventPlanGridView.Columns.Count - 1
                totalcnt += EventPlanGridView.Rows(rCnt).Cells(colCnt).Value
            Next
            For mtcnt = 0 To mainform.MaterialGridView.Rows.Count - 1
                If EventPlanGridView.Rows(rCnt).Cells(素材ID.Index).Value = mainform.MaterialGridView.Rows(mtcnt).Cells(mainform.MaterialID.Index).Value Then
                    mainform.MaterialGridView.Rows(mtcnt).Cells(mainform.所持数.Index).Value = totalcnt
                    mainform.MateChange(Nothing, Nothing, mtcnt, mainform.所持数.Index)
                    Exit For
                End If
            Next
        Next
        ' MateChange called directly leaves the recalculation to its caller.
        mainform.CalcGroupChanged()
    End Sub

    ''' <summary>
    ''' Setting Checked below raises CheckedChanged again on both forms. The shared flag stops that
    ''' re-entry, and only the call that set it clears it.
    ''' </summary>
    Private Sub EventPlanEnable_CheckedChanged() Handles EventPlanEnableSw.CheckedChanged
        If mainform.eventPlanEventUpdating = False Then
            mainform.eventPlanEventUpdating = True
            EventPlanEnable_Changing(EventPlanEnableSw.Checked)
            mainform.eventPlanEventUpdating = False
        End If
    End Sub
    ''' <summary>
    ''' Public so the main form's switch can drive it too. It sets both checkboxes itself, and that
    ''' re-entry is stopped by the shared flag.
    ''' </summary>
    Public Sub EventPlanEnable_Changing(sw As Boolean)
        Dim sKey As String
        Dim mtcnt As Integer
        If sw = True Then
            EventPlanEnableSw.Checked = True
            mainform.EventPlanEnableSw.Checked = True
            EventPlanGridView.Enabled = True
            AddEventButton.Enabled = True
            ' Hiding the control box keeps the form open while the main form's counts depend on
            ' it.
            Me.ControlBox = False
            For rpCnt = 0 To EventPlanGridView.Rows.Count - 1
                'Reflect Material data
                sKey = EventPlanGridView.Rows(rpCnt).Cells(素材ID.Index).Value
                For mtcnt = 0 To mainform.MaterialGridView.Rows.Count - 1
                    If sKey = mainform.MaterialGridView.Rows(mtcnt).Cells(mainform.MaterialID.Index).Value Then
                        ' The main form's owned count becomes this grid's base column, so the
                        ' total is base plus all events.
                        EventPlanGridView.Rows(rpCnt).Cells(所持数.Index).Value = mainform.MaterialGridView.Rows(mtcnt).Cells(mainform.所持数.Index).Value
                        EventPlanGridView.Rows(rpCnt).Cells(加工割合.Index).Value = mainform.MaterialGridView.Rows(mtcnt).Cells(mainform.加工割合.Index).Value
                        ' Owned counts are locked on the main form so that edits are made here
                        ' instead.
                        mainform.MaterialGridView.Rows(mtcnt).Cells(mainform.所持数.Index).ReadOnly = True
                        Exit For
                    End If
                Next
            Next
            Calc_HaveTotal()
        Else
            EventPlanEnableSw.Checked = False
            mainform.EventPlanEnableSw.Checked = False
            EventPlanGridView.Enabled = False
            AddEventButton.Enabled = False
            Me.ControlBox = True
            For rpCnt = 0 To EventPlanGridView.Rows.Count - 1
                'Reflect Material data
                sKey = EventPlanGridView.Rows(rpCnt).Cells(素材ID.Index).Value
                For mtcnt = 0 To mainform.MaterialGridView.Rows.Count - 1
                    If sKey = mainform.MaterialGridView.Rows(mtcnt).Cells(mainform.MaterialID.Index).Value Then
                        ' Switching off writes back only the base count, so the event amounts drop
                        ' out of the main form.
                        mainform.MaterialGridView.Rows(mtcnt).Cells(mainform.所持数.Index).Value = EventPlanGridView.Rows(rpCnt).Cells(所持数.Index).Value
                        mainform.MaterialGridView.Rows(mtcnt).Cells(mainform.所持数.Index).ReadOnly = False
                        Exit For
                    End If
                Next
            Next
            Call mainform.CalcGroupChanged(Nothing, Nothing)
        End If
    End Sub

    Private Sub EventPlanSetting_Click(sender As Object, e As EventArgs) Handles AddEventButton.Click
        ' InputBox returns an empty string when cancelled, which the check below ignores.
        Dim eventName As String = InputBox("Event Name?", "Add Event", "", Location.X + 100, Location.Y + 30)
        If eventName = "" OrElse eventName.Contains(",") Then
        Else
            ' The name is both the column key and the button name, so duplicates and an empty or
            ' cancelled input are ignored. A comma would split the name in evitem.csv.
            If RegisterEvList.ContainsKey(eventName) Then
            Else
                AddEventPlan(eventName)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends a column keyed and titled by the name, with every row at 0, and places a Del button
    ''' above it. For the first event, col is 所持数.Index+1, so Left is 171+0+16 = 187; the second
    ''' goes at 252.
    ''' </summary>
    Private Sub AddEventPlan(eName As Object)
        Dim col As Integer = EventPlanGridView.Columns.Count
        Dim button As New Button
        ' The maximum size is raised first so the new width is not clamped.
        Me.MaximumSize = New Size(Me.Width + evWidth, 1800)
        Me.Width = Me.Width + evWidth
        EventPlanGridView.Columns.Add(eName, eName)
        EventPlanGridView.Columns.Item(col).Width = evWidth
        For rows = 0 To EventPlanGridView.Rows.Count - 1
            EventPlanGridView.Rows(rows).Cells(col).Value = 0
        Next
        button.Text = "Del"
        ' The five-character prefix "EvDel" is stripped again by DeleteEventPlan to recover the
        ' name.
        button.Name = "EvDel" & eName
        button.Height = 23
        button.Width = delBtnWd
        button.Top = 34
        button.Left = (171 + evWidth * (col - 所持数.Index - 1)) + 16
        AddHandler button.Click, AddressOf DeleteEventPlan
        Me.Controls.Add(button)
        RegisterEvList.Add(eName, eName)
    End Sub

    Private Sub DeleteEventPlan(sender As Object, e As EventArgs)
        Dim delBtn As Button = sender
        ' For example, "EvDelSummer" gives "Summer", which is the column key used below.
        Dim delName As String = Strings.Right(delBtn.Name, Len(delBtn.Name) - 5)
        Dim result As MsgBoxResult = MsgBox("Delete to [" & delName & "]" & vbCrLf &
            "This Action can't be reversed." & vbCrLf &
            "continue?", MsgBoxStyle.OkCancel)
        If result = MsgBoxResult.Ok Then
            EventPlanGridView.Columns.Remove(delName)
            RegisterEvList.Remove(delName)
            Me.Controls.Remove(delBtn)
            ' The Del buttons of later events move left with their columns.
            For Each laterBtn In Me.Controls.OfType(Of Button)().Where(Function(b) b.Name.StartsWith("EvDel") AndAlso b.Left > delBtn.Left)
                laterBtn.Left -= evWidth
            Next
            ' With a column gone, the totals are recomputed only when the plan is on.
            Me.MaximumSize = New Size(Me.Width - evWidth, 1800)
            If EventPlanEnableSw.Checked Then Calc_HaveTotal()
        End If
    End Sub

    Public Sub SaveEventPlan()
        evSaveData.WriteToFile(SaveEventData())
    End Sub

    ''' <summary>
    ''' Builds the text that LoadEventPlanData reads: a version line at index 0, then the "ID,..."
    ''' header, then one line per material. The caller gets the StringBuilder itself.
    ''' </summary>
    Private Function SaveEventData()
        Dim sData As New StringBuilder
        Dim cellVal As String
        sData.AppendLine(Config.UserMateDataVer)
        Dim sColTitle As String = "ID"
        ' Event columns start right after 所持数, so the base column is not saved.
        For hCol = 所持数.Index + 1 To EventPlanGridView.Columns.Count - 1
            sColTitle = sColTitle & "," & EventPlanGridView.Columns(hCol).HeaderText
        Next
        sData.AppendLine(sColTitle)

        For rows = 0 To EventPlanGridView.Rows.Count - 1
            ' Rows whose ID equals OperatorManagement.経験値 are not written.
            If EventPlanGridView.Rows(rows).Cells(素材ID.Index).Value = OperatorManagement.経験値 Then           'Skip 1000
            Else
                cellVal = ""
                For col = 所持数.Index + 1 To EventPlanGridView.Columns.Count - 1
                    ' Separators are stripped and the trailing comma trimmed, so "1,200" and "0"
                    ' give the line "3001,1200,0".
                    cellVal = cellVal & Replace(EventPlanGridView.Rows(rows).Cells(col).Value, ",", "") & ","
                Next
                cellVal = Strings.Left(cellVal, cellVal.Length - 1)
                sData.AppendLine(EventPlanGridView.Rows(rows).Cells(素材ID.Index).Value & "," & cellVal)
            End If
        Next

        Return sData
    End Function

    ''' <summary>
    ''' Closing is cancelled and the form is hidden instead, so its columns survive for the next
    ''' showing and for SaveEventPlan.
    ''' </summary>
    Private Sub Form10_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Visible = False
        e.Cancel = True
    End Sub
End Class
