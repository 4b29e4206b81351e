''' <summary>
''' Collects materials into a grid so they can be registered through the main form. Rows come either
''' singly from the main form via AddMaterial or, for a stage picked in StageSel, one per entry in
''' that stage's drop list. Each row starts with a count of 0 and an unregistered flag; clicking +1
''' raises the count and clicking 行削除 removes the row. The form's height grows or shrinks by one
''' row-template height per row so the grid fits. Rows must not be added before Load has run,
''' because AddMaterialRow reads langData to fill the material names.
''' </summary>
Public Class Form7_MaterialRegister

    Private ReadOnly mainform As OperatorManagement
    ''' <summary>
    ''' Untyped, so its members are resolved at run time; Load fills it with the main form's
    ''' language entry for its current mode.
    ''' </summary>
    Private langData

    Sub New(mainform As Object)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' The parameter is Object, so this assignment converts it to OperatorManagement and fails
        ' at run time for any other type.
        Me.mainform = mainform

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    ''' <summary>
    ''' フォーム7・素材登録フォームのロード処理
    ''' </summary>
    Public Sub Form7_MaterialRegister_Load() Handles MyBase.Load

        '言語設定読み込み
        langData = mainform.LanguageData(mainform.LangMode)

        '各パーツに言語を適用
        RegisterButton.Text = langData.systemLang(共通インデックス.SystemLangList.登録)
        Description1.Text = langData.systemLang(共通インデックス.SystemLangList.素材登録説明1)
        Description2.Text = langData.systemLang(共通インデックス.SystemLangList.素材登録説明2)

        'GridView初期設定
        MaterialRegisterGridView.AllowUserToAddRows = False
        MaterialRegisterGridView.AllowUserToResizeRows = False
        MaterialRegisterGridView.AllowUserToResizeColumns = False
        MaterialRegisterGridView.RowHeadersVisible = False

        'ステージを追加
        For i As Long = 0 To mainform.stageCnt - 1
            ' Items are added in stageDrop order, so a SelectedIndex in StageSel maps to the
            ' stageDrop entry at the same index.
            StageSel.Items.Add(mainform.stageDrop(i).Stage)
        Next

    End Sub
    ''' <summary>
    ''' メインフォームから素材を1個追加する
    ''' </summary>
    ''' <param name="mateData">素材データ</param>
    Public Sub AddMaterial(ByRef mateData As MainData.MaterialsData)
        'AddMaterialRowに投げる
        AddMaterialRow(mateData.ID)
    End Sub

    ''' <summary>
    ''' ステージの素材を追加するボタンのクリック処理
    ''' </summary>
    Private Sub StageAddButton_Click(sender As Object, e As EventArgs) Handles StageAddButton.Click

        'ステージ未選択時は何もしない
        If StageSel.SelectedIndex < 0 Then
            ' SelectedIndex is -1 when no stage is chosen.
            Exit Sub
        End If

        ' The index is held as a String here and converted back to a number when it is used to
        ' index stageDrop.
        Dim selStage As String = StageSel.SelectedIndex

        '指定したIndexのステージドロップの素材を追加
        For Each dropMate In mainform.stageDrop(selStage).Drop
            ' There is no duplicate check, so a material already in the grid gets another row.
            AddMaterialRow(dropMate.Value)
        Next

    End Sub

    ''' <summary>
    ''' 素材登録の一覧でドロップダウンリストを選択するとプルダウンになるため、KeySendする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub MaterialRegisterGridView_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles MaterialRegisterGridView.CellEnter

        'マルチセレクトがなぜか機能するため、シングルに限定
        If {手段.Index}.Contains(e.ColumnIndex) Then
            ' F4 opens the combo box list when the 手段 column is entered, so a single click shows
            ' the choices.
            SendKeys.SendWait("{F4}")
        End If

    End Sub

    ''' <summary>
    ''' 削除または加算ボタンのクリック処理
    ''' </summary>
    ''' <param name="sender">操作されたコントロール</param>
    ''' <param name="e">引数</param>
    Public Sub DeleteMaterial(sender As Object, e As DataGridViewCellEventArgs) Handles MaterialRegisterGridView.CellContentClick

        '削除ボタン
        If {行削除.Index}.Contains(e.ColumnIndex) Then
            '選択した行を消す
            MaterialRegisterGridView.Rows.RemoveAt(e.RowIndex)
            'GridViewの高さを調整
            Me.Height -= MaterialRegisterGridView.RowTemplate.Height

        '加算ボタン
        ElseIf {加算.Index}.Contains(e.ColumnIndex) Then
            '個数を1加算する
            MaterialRegisterGridView.Rows(e.RowIndex).Cells(個数.Index).Value += 1

        End If

    End Sub

    ''' <summary>
    ''' 入力された素材一覧を登録するボタンのクリック処理
    ''' </summary>
    ''' <param name="sender">操作されたコントロール</param>
    ''' <param name="e">引数</param>
    Private Sub RegisiterButton_Click(sender As Object, e As EventArgs) Handles RegisterButton.Click

        '素材情報登録
        mainform.MaterialRegister()

    End Sub

    ''' <summary>
    ''' 素材データグリッドビューに指定したアイテムIDを追加する
    ''' </summary>
    ''' <param name="materialID">アイテムID</param>
    Private Sub AddMaterialRow(materialID As String)

        '指定した素材の情報をGridViewに追加
        MaterialRegisterGridView.Rows.Add()
        ' AllowUserToAddRows is False, so there is no placeholder row and the row just added is
        ' the last one, at RowCount - 1.
        Dim rowCnt As Long = MaterialRegisterGridView.RowCount - 1
        MaterialRegisterGridView.Rows(rowCnt).Cells(mateID.Index).Value = materialID
        MaterialRegisterGridView.Rows(rowCnt).Cells(素材名.Index).Value = langData.mateNameLang(materialID)
        MaterialRegisterGridView.Rows(rowCnt).Cells(手段.Index).Value = "入手"
        ' The count starts at 0 and rises through the +1 cell in DeleteMaterial; three clicks give
        ' 3.
        MaterialRegisterGridView.Rows(rowCnt).Cells(個数.Index).Value = 0
        MaterialRegisterGridView.Rows(rowCnt).Cells(加算.Index).Value = "+1"
        MaterialRegisterGridView.Rows(rowCnt).Cells(行削除.Index).Value = "行削除"
        MaterialRegisterGridView.Rows(rowCnt).Cells(登録済みフラグ.Index).Value = False

        'Form7の高さを素材ひとつあたりで増やす
        Me.Height += MaterialRegisterGridView.RowTemplate.Height

    End Sub

    ''' <summary>
    ''' フォームをクローズ
    ''' </summary>
    Private Sub Form7_Close() Handles MyBase.Closed

        MyBase.Dispose()
        ' The main form's reference to this disposed instance is cleared.
        mainform.MaterialRegisterForm = Nothing

    End Sub
End Class
