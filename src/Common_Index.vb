''' <summary>
''' Enums whose integer values serve as indexes into shared tables and grids: the list of system
''' interface text entries, the operator grid's data columns, and the columns of the operator growth
''' and material registration grids. Every member takes the next integer after the one before it, so
''' inserting or reordering a member shifts the value of each member after it.
''' </summary>
Module 共通インデックス
    Public Enum SystemLangList
        ファイル = 0
        目標クリア
        データクリア
        終了
        オペレータ所持率
        グローバル版
        大陸版
        ツール
        素材加工表
        育成登録
        素材登録
        列フィルタ
        アプリサイズ記憶
        信頼度共有
        出力
        PenguinStatistics
        情報
        コード
        レア
        オペレータ
        潜在
        信頼
        逆理
        現在
        目標
        昇進
        レベル
        スキル
        スキル特化
        モジュール
        グループ
        ソートリセット
        目標一括入力
        フィルタ
        フィルタリセット
        表示
        未所持チェック
        未実装チェック
        素材名
        所持数
        加工割合
        必要数
        加工反映
        不足数
        余り
        加工生成物
        加工必要素材
        素材
        数
        対象レアリティ
        レアリティ
        クラス
        用途別クラス
        性別
        種族
        陣営
        出身地
        登録
        所持_未所持
        所持
        未所持
        実装_未実装
        実装
        未実装
        目標達成
        達成
        未達成
        オペレータ登録説明
        素材登録説明1
        素材登録説明2
        合計素材数
    End Enum

    ''' <summary>
    ''' There is no module A pair here, so these positions do not line up with the module fields of
    ''' ReadUserOperatorData.
    ''' </summary>
    Public Enum ColumnNum
        潜在 = 0
        信頼
        逆理
        現在昇進
        目標昇進
        現在レベル
        目標レベル
        現在スキル
        目標スキル
        現在S1特化
        目標S1特化
        現在S2特化
        目標S2特化
        現在S3特化
        目標S3特化
        現在モジュールX
        目標モジュールX
        現在モジュールY
        目標モジュールY
        現在モジュールD
        目標モジュールD
        グループ
        ''' <summary>
        ''' The count of the columns above it: 潜在 is 0 and グループ is 21, so MAX is 22.
        ''' </summary>
        MAX
    End Enum

    Public Enum OperatorGrowGridIndex
        defaultSort = 0     '元々のロード順ソート順
        オペレータ
        ステップ
        レベル
        メッセージ
        削除
        登録済みフラグ
    End Enum

    ''' <summary>
    ''' The hidden ID column at 0 is used to restore the order in which rows were listed.
    ''' </summary>
    Public Enum MaterialRegisterGridIndex
        mateID = 0          'ID（並び替え用）
        素材名
        手段
        個数
        加算
        メッセージ
        削除
        登録済みフラグ
    End Enum
End Module
