''' <summary>
''' A dialog for choosing operator filters. The constructor limits the date picker to today, then
''' fills each checked list from the language tables and from the distinct rarities among the first
''' opeCnt entries of opeData. Checking a class adds its by-use entries, already checked, to
''' ByUseCheckList, and unchecking that class removes them again by matching the class index stored
''' in Code. OK and Cancel only set DialogResult and close, so the caller reads the checked states
''' from the controls. The two radio buttons share one handler that shows either AfterLabel or
''' BeforeLabel.
''' </summary>
Public Class Form5_Filter
    ''' <summary>
    ''' ToString returns Caption, so the lists display the caption while Code and Opt carry keys.
    ''' For by-use entries, Code holds the class index as text and Opt holds the entry's own index.
    ''' </summary>
    Public Structure CustomListItem
        Public Caption As String
        Public Code As String
        Public Opt As String
        Public Sub New(cap As String, code As String, Optional opt As String = "")
            Caption = cap
            Me.Code = code
            Me.Opt = opt
        End Sub
        Public Overrides Function ToString() As String
            Return Caption
        End Function

    End Structure
    Private ReadOnly opeData() As OperatorsInfo
    Private ReadOnly langData As LanguageData
    ''' <summary>
    ''' Bounds the loop over opeData, so it must not exceed the array's length.
    ''' </summary>
    Private ReadOnly opeCnt As Long

    Public Sub New(ByVal opeData() As OperatorsInfo, ByVal langData As LanguageData, ByVal opeCnt As Long)
        InitializeComponent()
        Me.opeData = opeData
        Me.langData = langData
        Me.opeCnt = opeCnt

        ' MaxDate is set before Value because Value must lie inside the picker's range.
        ImpleDateTime.MaxDate = Date.Now.Date
        ImpleDateTime.Value = ImpleDateTime.MaxDate

        CreateChoices()
    End Sub

    Private Sub CreateChoices()
        Dim rarityDic As New Dictionary(Of String, String)
        Dim qualDic As New Dictionary(Of String, String)
        RarityText.Text = langData.systemLang(50S)
        ClassText.Text = langData.systemLang(51S)
        ByUseClass.Text = langData.systemLang(52S)
        RaceText.Text = langData.systemLang(54S)
        PlaceText.Text = langData.systemLang(56S)
        PossesionText.Text = langData.systemLang(58S)
        ImpleText.Text = langData.systemLang(61S)
        AcompText.Text = langData.systemLang(64S)
        SexText.Text = langData.systemLang(53S)
        FactionText.Text = langData.systemLang(55S)

        ' rarityDic works only as a set. Each rarity is listed once, in order of first appearance.
        ' For example, rarity "5" becomes caption "☆5" with code "5".
        For i As Long = 0 To opeCnt - 1
            If Not rarityDic.ContainsKey(opeData(i).Rarity) Then
                rarityDic.Add(opeData(i).Rarity, opeData(i).Rarity)
                RarityCheckList.Items.Add(New CustomListItem("☆" & opeData(i).Rarity, opeData(i).Rarity), False)
            End If
        Next

        For Each kvp In langData.classLang
            Dim listItem As New CustomListItem(kvp.Value, kvp.Key)
            ClassCheckList.Items.Add(listItem, False)
        Next

        For Each kvp In langData.raceLang
            Dim listItem As New CustomListItem(kvp.Value, kvp.Key)
            RaceCheckList.Items.Add(listItem, False)
        Next

        For Each kvp In langData.placeLang
            Dim listItem As New CustomListItem(kvp.Value, kvp.Key)
            PlaceCheckList.Items.Add(listItem, False)
        Next

        ' Possession, implementation and accompaniment each get two fixed choices with codes "0"
        ' and "1".
        PossessionCheckedList.Items.Add(New CustomListItem(langData.systemLang(59S), "0"), False)
        PossessionCheckedList.Items.Add(New CustomListItem(langData.systemLang(60S), "1"), False)

        ImpleCheckedList.Items.Add(New CustomListItem(langData.systemLang(62S), "0"), False)
        ImpleCheckedList.Items.Add(New CustomListItem(langData.systemLang(63S), "1"), False)

        AcompCheckedList.Items.Add(New CustomListItem(langData.systemLang(65S), "0"), False)
        AcompCheckedList.Items.Add(New CustomListItem(langData.systemLang(66S), "1"), False)

        For Each kvp In langData.sexLang
            Dim listItem As New CustomListItem(kvp.Value, kvp.Key)
            SexCheckList.Items.Add(listItem, False)
        Next
        For Each kvp In langData.factionLang
            Dim listItem As New CustomListItem(kvp.Value, kvp.Key)
            FactionCheckList.Items.Add(listItem, False)
        Next

    End Sub

    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub ClassCheckList_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ClassCheckList.ItemCheck
        ' ItemCheck is raised before the check state changes, so NewValue is the state about to
        ' take effect.
        If (e.NewValue = CheckState.Checked) Then
            Dim byUse As Dictionary(Of Short, String)
            ' e.Index is the row in ClassCheckList, which follows classLang's enumeration order.
            ' That same number selects the byUseLang table.
            Select Case e.Index
                Case 0S
                    byUse = langData.byUseLang(0S)
                Case 3S
                    byUse = langData.byUseLang(3S)
                Case 5S
                    byUse = langData.byUseLang(5S)
                Case 4S
                    byUse = langData.byUseLang(4S)
                Case 1S
                    byUse = langData.byUseLang(1S)
                Case 2S
                    byUse = langData.byUseLang(2S)
                Case 6S
                    byUse = langData.byUseLang(6S)
                Case 7S
                    byUse = langData.byUseLang(7S)
                Case Else
                    byUse = Nothing
            End Select
            ' This assumes the table's keys run from 0 to Count - 1. For example, class row 3 with
            ' three entries adds items with Code "3" and Opt "0", "1" and "2".
            For i As Integer = 0 To byUse.Count - 1
                ByUseCheckList.Items.Add(New CustomListItem(byUse(CShort(i)), e.Index & "", i & ""), True)
            Next

        Else
            ' Walking backwards keeps RemoveAt from shifting items the loop has not reached yet.
            ' Code is compared with e.Index, so only that class's entries are removed.
            For i As Integer = ByUseCheckList.Items.Count - 1 To 0 Step -1
                If CType(ByUseCheckList.Items(i), CustomListItem).Code = e.Index Then
                    ByUseCheckList.Items.RemoveAt(i)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' When neither button is checked, the labels keep their current visibility.
    ''' </summary>
    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles AfterRadioButton.CheckedChanged, BeforeRadioButton.CheckedChanged
        If (AfterRadioButton.Checked) Then
            AfterLabel.Visible = True
            BeforeLabel.Visible = False

        ElseIf (BeforeRadioButton.Checked) Then
            AfterLabel.Visible = False
            BeforeLabel.Visible = True

        End If

    End Sub

End Class
