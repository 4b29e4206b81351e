Imports Arknights_GlowObjective.MainData
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OperatorManagement
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form's Dispose run even if disposing the components
        ' container throws.
        Try
            ' The components container is only disposed on an explicit Dispose call, and only when
            ' the designer created one, so it is skipped when it is Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These four constants take the consecutive values 1 to 4, while 経験値 and 龍門幣 use 1000 and
    ''' 2000, which lie outside that range.
    ''' </summary>
    Private Const 上級作戦記録 As Long = 1L
    Private Const 中級作戦記録 As Long = 2L
    Private Const 初級作戦記録 As Long = 3L
    Private Const 入門作戦記録 As Long = 4L
    Public Const 経験値 As Long = 1000L
    Public Const 龍門幣 As Long = 2000L


    Public operatorData() As OperatorsInfo
    Public opeCnt As Long
    Public mateData() As Arknights_GlowObjective.MainData.MaterialsData
    Public mateCnt As Long
    Public expData() As Arknights_GlowObjective.MainData.ExperienceData
    Public expCnt As Long
    Public stageDrop() As Arknights_GlowObjective.MainData.StageDropData
    Public stageCnt As Long
    Public useColor As New Use_Color
    Public useOddColor As New Use_Color
    Private ReadOnly mateNameIndex As New Dictionary(Of Short, Short)
    Public ReadOnly mateIndexName As New Dictionary(Of Short, Short)
    ''' <summary>
    ''' opeNoCode and opeCodeNo have mirrored key and value types, Short to String and String to
    ''' Short.
    ''' </summary>
    Public opeNoCode As New Dictionary(Of Short, String)
    Public opeCodeNo As New Dictionary(Of String, Short)
    Private ReadOnly OperatorGridViewsColumnDic As New Dictionary(Of String, Integer)
    Private userOperatorLevel As New List(Of OperatorStatus)
    Private opeLack() As OperatorsStatusChanged
    Public LanguageData() As LanguageData
    Dim selectGroup As New Collection
    Dim srchRow As Long = 0

    ''' <summary>
    ''' LangMode starts at 2 until something else assigns it.
    ''' </summary>
    Public LangMode As Short = 2 'デフォルトの言語表示
    Public eventPlanEventUpdating As Boolean = False
    ''' <summary>
    ''' As a nullable Short, this holds Nothing until a value is assigned, which is a separate case
    ''' from page 0.
    ''' </summary>
    Private SelectedCell_PageNum As Short?

    Public FilterForm As Form5_Filter
    Public OperatorRegisterForm As Form6_OperatorRegister
    Public MaterialRegisterForm As Form7_MaterialRegister
    Private ColumnFilterForm As Form9_ColumnFilter
    Private EventPlanForm As Form10_EventPlan
    Private ReadOnly GroupSelectForm As New Form11_GroupSelect
    ''' <summary>
    ''' Because this is created in the field initializer, an instance exists before any training
    ''' starts, built with empty strings and zero values.
    ''' </summary>
    Private SkillTrainingForm As New Form13_SkillTraining("", "", 0, 0)

    Private NeedTime As TimeSpan
    Private CurrentTime As TimeSpan
    ''' <summary>
    ''' The running training's countdown and its one-minute end timer; a new training stops both.
    ''' </summary>
    Private TrainingTimer As System.Windows.Threading.DispatcherTimer
    Private EndTrainingTimer As System.Windows.Threading.DispatcherTimer
    ''' <summary>
    ''' This table has the same row layout as LoadOperatorData.ELITECOIN, with three columns per row. For example,
    ''' MAXLEVEL(4, 1) is 60 and MAXLEVEL(6, 2) is 90. Row 0 is all -1, so real lookups start at row
    ''' 1.
    ''' </summary>
    Public Shared ReadOnly MAXLEVEL(,) As Integer = {{-1, -1, -1}, {30, 0, 0}, {30, 0, 0}, {40, 55, 0}, {45, 60, 70}, {50, 70, 80}, {50, 80, 90}}

    ''' <summary>
    ''' VB runs the field initializers above, such as the GroupSelectForm and SkillTrainingForm
    ''' instances, before this body, so they already exist when InitializeComponent creates the
    ''' designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
