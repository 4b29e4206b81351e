''' <summary>
''' Holds the settings for one cell block: its row and column position, how many rows and columns it
''' covers, and how its text is drawn (colors, alignment, wrapping and a sort-indicator flag). Every
''' property only reads and writes its backing field, with no checks or side effects. The Category
''' and Description attributes group the properties for a designer property grid, under the headings
''' cell position, cell merge and display.
''' </summary>
Public Class HeaderCell

    '行
    Private _row As Integer
    '列
    Private _column As Integer
    '行数
    Private _rowSpan As Integer = 1
    '列数
    Private _columnSpan As Integer = 1
    '背景色
    Private _backgroundColor As Drawing.Color = Color.Empty
    '文字色
    Private _foreColor As Drawing.Color = Color.Empty
    '文字列
    Private _text As String
    'テキスト位置
    Private _textAlign As DataGridViewContentAlignment
    '折り返し
    Private _wrapMode As DataGridViewTriState = DataGridViewTriState.NotSet
    'ソート表示
    Private _sortVisible As Boolean

    <System.ComponentModel.Category("セル位置")>
    <System.ComponentModel.Description("行")>
    Public Property Row As Integer
        Set(value As Integer)
            Me._row = value
        End Set
        Get
            Return Me._row
        End Get
    End Property

    <System.ComponentModel.Category("セル位置")>
    <System.ComponentModel.Description("列")>
    Public Property Column As Integer
        Set(value As Integer)
            Me._column = value
        End Set
        Get
            Return Me._column
        End Get
    End Property

    ''' <summary>
    ''' Defaults to 1. Zero or negative values are stored without any check.
    ''' </summary>
    <System.ComponentModel.Category("セル結合")>
    <System.ComponentModel.Description("行数")>
    Public Property RowSpan As Integer
        Set(value As Integer)
            Me._rowSpan = value
        End Set
        Get
            Return Me._rowSpan
        End Get
    End Property

    ''' <summary>
    ''' Defaults to 1 and, like RowSpan, is not validated.
    ''' </summary>
    <System.ComponentModel.Category("セル結合")>
    <System.ComponentModel.Description("列数")>
    Public Property ColumnSpan As Integer
        Set(value As Integer)
            Me._columnSpan = value
        End Set
        Get
            Return Me._columnSpan
        End Get
    End Property

    ''' <summary>
    ''' Starts as Color.Empty, which differs from every real color, so a reader can tell whether a
    ''' color was ever assigned.
    ''' </summary>
    <System.ComponentModel.Category("表示")>
    <System.ComponentModel.Description("セルの背景色")>
    Public Property BackgroundColor As Drawing.Color
        Set(value As Drawing.Color)
            Me._backgroundColor = value
        End Set
        Get
            Return Me._backgroundColor
        End Get
    End Property

    <System.ComponentModel.Category("表示")>
    <System.ComponentModel.Description("テキストの文字色")>
    Public Property ForeColor As Drawing.Color
        Set(value As Drawing.Color)
            Me._foreColor = value
        End Set
        Get
            Return Me._foreColor
        End Get
    End Property

    ''' <summary>
    ''' Nothing until assigned.
    ''' </summary>
    <System.ComponentModel.Category("表示")>
    <System.ComponentModel.Description("セルに関連付けられたテキストです")>
    Public Property Text As String
        Set(value As String)
            Me._text = value
        End Set
        Get
            Return Me._text
        End Get
    End Property

    ''' <summary>
    ''' Without assignment this holds the enum's zero value, DataGridViewContentAlignment.NotSet.
    ''' </summary>
    <System.ComponentModel.Category("表示")>
    <System.ComponentModel.Description("結合されたセル内のテキストの位置を決定します")>
    Public Property TextAlign As DataGridViewContentAlignment
        Set(value As DataGridViewContentAlignment)
            Me._textAlign = value
        End Set
        Get
            Return Me._textAlign
        End Get
    End Property

    ''' <summary>
    ''' Starts as NotSet, which leaves the choice open rather than forcing wrapping on or off.
    ''' </summary>
    <System.ComponentModel.Category("表示")>
    <System.ComponentModel.Description("セル内のテキストが一行に収まらない場合にテキストを折り返す")>
    Public Property WrapMode As DataGridViewTriState
        Set(value As DataGridViewTriState)
            Me._wrapMode = value
        End Set
        Get
            Return Me._wrapMode
        End Get
    End Property

    ''' <summary>
    ''' False until set.
    ''' </summary>
    <System.ComponentModel.Category("表示")>
    <System.ComponentModel.Description("結合されている列に並び替えがある場合に並び替えの方向を表示する")>
    Public Property SortVisible As Boolean
        Set(value As Boolean)
            Me._sortVisible = value
        End Set
        Get
            Return Me._sortVisible
        End Get
    End Property
End Class
