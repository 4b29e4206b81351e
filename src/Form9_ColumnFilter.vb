''' <summary>
''' Dialog that lists 24 table columns, all checked by default, with codes 0 to 23 in list order so
''' that item index equals code.
''' </summary>
Public Class Form9_ColumnFilter
    ''' <summary>
    ''' Supplies every caption string; Load reads its systemLang entries 20 to 30 and nothing else.
    ''' </summary>
    Private ReadOnly langData As LanguageData
    ''' <summary>
    ''' Set after the first Load; without it a repeated Load would append a second copy of all 24
    ''' items.
    ''' </summary>
    Private actFlg As Boolean

    ''' <summary>
    ''' The parameter has no declared type, so it arrives as Object and is converted when stored in
    ''' the LanguageData field; Load reads it later, so it must hold a usable object by then.
    ''' </summary>
    Public Sub New(ByVal langData)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.langData = langData
    End Sub

    Private Sub Form9_ColumnFilter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not actFlg Then
            Dim curLang As String
            Dim tgtLang As String
            ' Only the exact entry "Cur" is swapped for the prefix "Current ", which carries its
            ' own trailing space; any other value is used unchanged and must supply its own
            ' separator. Entry 24 and "Tgt" follow the same rule.
            If langData.systemLang(23) = "Cur" Then
                curLang = "Current "
            Else
                curLang = langData.systemLang(23)
            End If

            If langData.systemLang(24) = "Tgt" Then
                tgtLang = "Target "
            Else
                tgtLang = langData.systemLang(24)
            End If

            ' The True argument adds each item already checked. Spaces are removed from entries 20
            ' and 22 only, so an entry "a b" shows as "ab". The Integer code becomes text in the
            ' structure, so this item's Code is "0".
            ColumnCheckedList.Items.Add(New CustomListItem(Replace(langData.systemLang(20), " ", ""), 0), True)
            ColumnCheckedList.Items.Add(New CustomListItem(langData.systemLang(21), 1), True)
            ColumnCheckedList.Items.Add(New CustomListItem(Replace(langData.systemLang(22), " ", ""), 2), True)
            ' Codes 3 to 22 come in current-then-target pairs sharing one suffix, so each odd code
            ' is a current column and the next even code is its target twin; with entry 23 "Cur"
            ' and entry 25 "abc", code 3 reads "Current abc".
            ColumnCheckedList.Items.Add(New CustomListItem(curLang & langData.systemLang(25), 3), True)
            ColumnCheckedList.Items.Add(New CustomListItem(tgtLang & langData.systemLang(25), 4), True)
            ColumnCheckedList.Items.Add(New CustomListItem(curLang & langData.systemLang(26), 5), True)
            ColumnCheckedList.Items.Add(New CustomListItem(tgtLang & langData.systemLang(26), 6), True)
            ColumnCheckedList.Items.Add(New CustomListItem(curLang & langData.systemLang(27), 7), True)
            ColumnCheckedList.Items.Add(New CustomListItem(tgtLang & langData.systemLang(27), 8), True)
            ' The literals S1, S2 and S3 sit between the prefix and entry 28, giving three
            ' current/target pairs from one entry.
            ColumnCheckedList.Items.Add(New CustomListItem(curLang & "S1" & langData.systemLang(28), 9), True)
            ColumnCheckedList.Items.Add(New CustomListItem(tgtLang & "S1" & langData.systemLang(28), 10), True)
            ColumnCheckedList.Items.Add(New CustomListItem(curLang & "S2" & langData.systemLang(28), 11), True)
            ColumnCheckedList.Items.Add(New CustomListItem(tgtLang & "S2" & langData.systemLang(28), 12), True)
            ColumnCheckedList.Items.Add(New CustomListItem(curLang & "S3" & langData.systemLang(28), 13), True)
            ColumnCheckedList.Items.Add(New CustomListItem(tgtLang & "S3" & langData.systemLang(28), 14), True)
            ' Captions here end in the literal X, Y, D or A after entry 29, paired as current then
            ' target.
            ColumnCheckedList.Items.Add(New CustomListItem(curLang & langData.systemLang(29) & "X", 15), True)
            ColumnCheckedList.Items.Add(New CustomListItem(tgtLang & langData.systemLang(29) & "X", 16), True)
            ColumnCheckedList.Items.Add(New CustomListItem(curLang & langData.systemLang(29) & "Y", 17), True)
            ColumnCheckedList.Items.Add(New CustomListItem(tgtLang & langData.systemLang(29) & "Y", 18), True)
            ColumnCheckedList.Items.Add(New CustomListItem(curLang & langData.systemLang(29) & "D", 19), True)
            ColumnCheckedList.Items.Add(New CustomListItem(tgtLang & langData.systemLang(29) & "D", 20), True)
            ColumnCheckedList.Items.Add(New CustomListItem(curLang & langData.systemLang(29) & "A", 21), True)
            ColumnCheckedList.Items.Add(New CustomListItem(tgtLang & langData.systemLang(29) & "A", 22), True)
            ' Code 23, the last item, takes no prefix and has no pair.
            ColumnCheckedList.Items.Add(New CustomListItem(langData.systemLang(30), 23), True)

            actFlg = True
        End If
    End Sub

    ''' <summary>
    ''' DialogResult is set before Close so that a caller of ShowDialog reads OK once the form has
    ''' closed.
    ''' </summary>
    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        Me.DialogResult = DialogResult.OK

        Me.Close()
    End Sub

    ''' <summary>
    ''' Same order as the OK button, so the caller reads Cancel.
    ''' </summary>
    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        Me.DialogResult = DialogResult.Cancel

        Me.Close()
    End Sub

    ''' <summary>
    ''' A value type pairing a caption with its code; ToString returns Caption, and that is the text
    ''' the checked list shows for each item.
    ''' </summary>
    Public Structure CustomListItem
        Public Caption As String
        ''' <summary>
        ''' Kept as text, so the codes 0 to 23 passed in by Load are stored as "0" to "23".
        ''' </summary>
        Public Code As String
        Public Sub New(cap As String, code As String)
            Me.Caption = cap
            Me.Code = code
        End Sub
        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Structure
End Class
