' Computes, for one operator, the materials still needed to move each tracked stat from its
' current value to its target value, keeping one lack array, one display text and one completion
' flag per stat. Each change handler first raises the target so it never falls below the current
' value, then reallocates that stat's array and rebuilds it. Elite and level share one routine
' that also sums experience and coin across elite stages, while skills and modules go through
' HandleStatusChange, which adds per-level material dictionaries. SetMaterialData must run before
' instances are created, since the arrays are sized from the shared material count.
Imports Newtonsoft.Json

Public Class OperatorsStatusChanged : Inherits OperatorsManagerObserver
    ''' <summary>
    ''' Number of material slots; every lack array is sized to it, so material indexes run from 0 to
    ''' mateCnt - 1.
    ''' </summary>
    Private Shared mateCnt As Long
    ''' <summary>
    ''' Supplies the material names and the header strings used by the text properties.
    ''' </summary>
    Private Shared langData As LanguageData
    ''' <summary>
    ''' Maps a material index to the key used in langData.mateNameLang when a text line is built.
    ''' </summary>
    Private Shared mateIndexName As Dictionary(Of Short, Short)
    ''' <summary>
    ''' Reverse map from that key to the index; OnEliteAndLevelChanged looks up keys 1000 and 2000
    ''' in it.
    ''' </summary>
    Private Shared mateNameIndex As Dictionary(Of Short, Short)
    ''' <summary>
    ''' One table per elite stage, indexed by level; the code reads each entry as a running total,
    ''' subtracting the start level's entry from the end level's.
    ''' </summary>
    Private Shared expData() As MainData.ExperienceData
    Private ReadOnly opeInfo As OperatorsInfo
    ''' <summary>
    ''' Shared by all instances and replaces any earlier data; call it before constructing
    ''' instances, because the instance arrays are sized from mateCnt when the object is built, and
    ''' before any change event, since the text setters read langData.
    ''' </summary>
    Public Shared Sub SetMaterialData(ByVal cnt As Long, ByVal lang As LanguageData, ByVal convertIdxName As Dictionary(Of Short, Short),
                               ByVal convertNameIdx As Dictionary(Of Short, Short), ByVal exp() As MainData.ExperienceData)
        mateCnt = cnt
        langData = lang
        mateIndexName = convertIdxName
        mateNameIndex = convertNameIdx
        expData = exp
    End Sub
    ''' <summary>
    ''' The status goes to the base class, which is where curStats and tgtStats used below come
    ''' from; info supplies the per-level material costs and the rarity.
    ''' </summary>
    Public Sub New(info As OperatorsInfo, data As OperatorStatus)
        MyBase.New(data)
        Me.opeInfo = info
    End Sub

    ''' <summary>
    ''' Elite and level are recalculated together because the experience and coin totals depend on
    ''' both.
    ''' </summary>
    Public Overrides Sub OnEliteChanged()
        OnEliteAndLevelChanged()
    End Sub
    Public Overrides Sub OnLevelChanged()
        OnEliteAndLevelChanged()
    End Sub
    ''' <summary>
    ''' オペレータのエリートレベル前提素材
    ''' これを達成すれば茶色以下の素材の消費はない
    ''' </summary>
    Private _LackEliteAndLevel(mateCnt - 1) As Long
    ''' <summary>
    ''' Default indexer over the elite-and-level lack array; unlike the other stats' indexers its
    ''' setter is public, so outside code can change a count until the next recalculation replaces
    ''' the array.
    ''' </summary>
    Default Public Property LackEliteAndLevel(ByVal idx) As Long
        Get
            Return _LackEliteAndLevel(idx)
        End Get
        Set(ByVal value As Long)
            _LackEliteAndLevel(idx) = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the live array, not a copy; each recalculation reallocates it with ReDim, so a
    ''' reference kept from an earlier call stops reflecting later changes.
    ''' </summary>
    Public Function GetLackEliteAndLevel() As Long()
        Return _LackEliteAndLevel
    End Function
    Private _LackEliteAndLevelText As String = ""
    ''' <summary>
    ''' The setter appends instead of replacing: an empty value clears the text, the first non-empty
    ''' value is prefixed with a header line built from systemLang(25) and systemLang(26), and later
    ''' values go on new lines.
    ''' </summary>
    Public Property LackEliteAndLevelText As String
        Get
            Return _LackEliteAndLevelText
        End Get
        Private Set(value As String)
            If value = "" Then
                _LackEliteAndLevelText = ""
            Else
                If _LackEliteAndLevelText = "" Then
                    _LackEliteAndLevelText = langData.systemLang(25) + " & " + langData.systemLang(26) + vbNewLine + value
                Else
                    _LackEliteAndLevelText += vbNewLine + value
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' True means the current elite and level already meet the target, so nothing is owed.
    ''' </summary>
    Public Property IsCompleteEliteAndLevel As Boolean = True

    Private Sub OnEliteAndLevelChanged()
        ' Raise the target so it never sits below the current state: a higher current elite lifts
        ' the target elite, and at equal elites a higher current level lifts the target level.
        If curStats.Elite > tgtStats.Elite Then
            tgtStats.Elite = curStats.Elite
        ElseIf curStats.Elite = tgtStats.Elite Then
            If curStats.Level > tgtStats.Level Then
                tgtStats.Level = curStats.Level
            End If
        End If

        '計算
        ReDim _LackEliteAndLevel(mateCnt - 1)
        ' The array was just reallocated, so every slot starts at zero; the block runs unless the
        ' current elite has reached the target and the two levels are equal.
        If Not (curStats.Elite >= tgtStats.Elite AndAlso curStats.Level = tgtStats.Level) Then
            Dim rarity As String = opeInfo.Rarity
            ' Experience and coin are kept in ordinary material slots found through keys 1000 and
            ' 2000; the dictionary must hold both or the lookup throws.
            Dim idxExp As Short = mateNameIndex(1000)
            Dim idxCoin As Short = mateNameIndex(2000)

            Dim exp As Long
            Dim coin As Long

            ' Clears the text so the appends below start again with a fresh header.
            LackEliteAndLevelText = ""

            '基準素材
            For i As Integer = curStats.Elite + 1 To tgtStats.Elite
                ' Promotion costs are added for each elite reached, not the starting one: going
                ' from elite 0 to 2 adds the entries for 1 and 2.
                Call IncreaseLackMaterial(_LackEliteAndLevel, opeInfo(CShort(i)))
            Next

            '経験値とコインはまとめて計算して分配、合算
            For i = curStats.Elite To tgtStats.Elite
                ' Each elite stage adds table(end) minus table(start): end is the target level on
                ' the last stage, otherwise the rarity's max level for that stage; start is the
                ' current level on the first stage, otherwise 1. From elite 0 level 30 to elite 1
                ' level 10 this gives Exp0(max) - Exp0(30) plus Exp1(10) - Exp1(1).
                exp += expData(i).Exp(If(i = tgtStats.Elite, tgtStats.Level, OperatorManagement.MAXLEVEL(rarity, i))) _
                        - expData(i).Exp(If(i = curStats.Elite, curStats.Level, 1))
                coin += expData(i).Coin(If(i = tgtStats.Elite, tgtStats.Level, OperatorManagement.MAXLEVEL(rarity, i))) _
                        - expData(i).Coin(If(i = curStats.Elite, curStats.Level, 1))
            Next
            ' Added with += so any experience or coin already placed in these slots by promotion
            ' entries is kept.
            _LackEliteAndLevel(idxExp) += exp
            _LackEliteAndLevel(idxCoin) += coin

            '文字列に変換
            For i = 0 To mateCnt - 1
                ' Lines are appended in material-index order and only for positive counts; each
                ' assignment goes through the appending setter.
                If _LackEliteAndLevel(i) > 0 Then
                    LackEliteAndLevelText = langData.mateNameLang(mateIndexName(i)) + " : " + _LackEliteAndLevel(i).ToString()
                End If
            Next
            IsCompleteEliteAndLevel = False
        Else
            IsCompleteEliteAndLevel = True
        End If

    End Sub

    ''' <summary>
    ''' オペレータの通常スキル前提素材
    ''' これを達成すれば茶色以下の素材の消費はない
    ''' </summary>
    Public Overrides Sub OnSkillChanged()
        ' Same pattern in every skill and module handler: lift the target to the current value,
        ' reallocate the array, clear the text, then recompute.
        If curStats.Skill > tgtStats.Skill Then
            tgtStats.Skill = curStats.Skill
        End If

        '計算
        ReDim _LackSkill(mateCnt - 1)
        LackSkillText = ""

        ' Passing properties ByRef makes Visual Basic copy them in and write them back through
        ' their setters after the call; since the text was just cleared, the write-back takes the
        ' setter's first-value branch and adds the header once in front of the whole list.
        Call HandleStatusChange(curStats.Skill, tgtStats.Skill, opeInfo.SkillLevel, _LackSkill,
                            LackSkillText, IsCompleteSkill)
    End Sub
    ''' <summary>
    ''' Like every lack field, sized from mateCnt when the instance is built and reallocated on each
    ''' recalculation of its stat.
    ''' </summary>
    Private _LackSkill(mateCnt - 1) As Long
    Public Property LackSkill(ByVal idx) As Long
        Get
            Return _LackSkill(idx)
        End Get
        Private Set(ByVal Value As Long)
            _LackSkill(idx) = Value
        End Set
    End Property
    Public Function GetLackSkill() As Long()
        Return _LackSkill
    End Function
    Private _LackSkillText As String = ""
    Public Property LackSkillText As String
        Get
            Return _LackSkillText
        End Get
        Private Set(value As String)
            If value = "" Then
                _LackSkillText = ""
            Else
                If _LackSkillText = "" Then
                    ' Skill headers start with systemLang(27); the specialization variants add a
                    ' number and systemLang(28), while module headers use systemLang(29) plus a
                    ' letter.
                    _LackSkillText = langData.systemLang(27) + vbNewLine + value
                Else
                    _LackSkillText += vbNewLine + value
                End If
            End If
        End Set
    End Property
    Public Property IsCompleteSkill As Boolean = True

    ''' <summary>
    ''' オペレータの特化スキル1前提素材
    ''' これを達成すれば一色の素材の消費はない
    ''' </summary>
    Public Overrides Sub OnSkill1Changed()
        If curStats.Skill1 > tgtStats.Skill1 Then
            tgtStats.Skill1 = curStats.Skill1
        End If

        '計算
        ReDim _LackSkill1(mateCnt - 1)
        LackSkill1Text = ""

        Call HandleStatusChange(curStats.Skill1, tgtStats.Skill1, opeInfo.Skill1Level, _LackSkill1,
                            LackSkill1Text, IsCompleteSkill1)
    End Sub
    Private _LackSkill1(mateCnt - 1) As Long
    Public Property LackSkill1(ByVal idx) As Long
        Get
            Return _LackSkill1(idx)
        End Get
        Private Set(ByVal Value As Long)
            _LackSkill1(idx) = Value
        End Set
    End Property
    Public Function GetLackSkill1() As Long()
        Return _LackSkill1
    End Function
    Private _LackSkill1Text As String = ""
    Public Property LackSkill1Text As String
        Get
            Return _LackSkill1Text
        End Get
        Private Set(value As String)
            If value = "" Then
                _LackSkill1Text = ""
            Else
                If _LackSkill1Text = "" Then
                    _LackSkill1Text = langData.systemLang(27) + "1 " + langData.systemLang(28) + vbNewLine + value
                Else
                    _LackSkill1Text += vbNewLine + value
                End If
            End If
        End Set
    End Property
    Public Property IsCompleteSkill1 As Boolean = True

    ''' <summary>
    ''' オペレータの特化スキル2前提素材
    ''' これを達成すれば一色の素材の消費はない
    ''' </summary>
    Public Overrides Sub OnSkill2Changed()
        If curStats.Skill2 > tgtStats.Skill2 Then
            tgtStats.Skill2 = curStats.Skill2
        End If

        '計算
        ReDim _LackSkill2(mateCnt - 1)
        LackSkill2Text = ""

        Call HandleStatusChange(curStats.Skill2, tgtStats.Skill2, opeInfo.Skill2Level, _LackSkill2,
                            LackSkill2Text, IsCompleteSkill2)
    End Sub
    Private _LackSkill2(mateCnt - 1) As Long
    Public Property LackSkill2(ByVal idx) As Long
        Get
            Return _LackSkill2(idx)
        End Get
        Private Set(ByVal Value As Long)
            _LackSkill2(idx) = Value
        End Set
    End Property
    Public Function GetLackSkill2() As Long()
        Return _LackSkill2
    End Function
    Private _LackSkill2Text As String = ""
    Public Property LackSkill2Text As String
        Get
            Return _LackSkill2Text
        End Get
        Private Set(value As String)
            If value = "" Then
                _LackSkill2Text = ""
            Else
                If _LackSkill2Text = "" Then
                    _LackSkill2Text = langData.systemLang(27) + "2 " + langData.systemLang(28) + vbNewLine + value
                Else
                    _LackSkill2Text += vbNewLine + value
                End If
            End If
        End Set
    End Property
    Public Property IsCompleteSkill2 As Boolean = True

    ''' <summary>
    ''' オペレータの特化スキル3前提素材
    ''' これを達成すれば一色の素材の消費はない
    ''' </summary>
    Public Overrides Sub OnSkill3Changed()
        If curStats.Skill3 > tgtStats.Skill3 Then
            tgtStats.Skill3 = curStats.Skill3
        End If

        '計算
        ReDim _LackSkill3(mateCnt - 1)
        LackSkill3Text = ""

        Call HandleStatusChange(curStats.Skill3, tgtStats.Skill3, opeInfo.Skill3Level, _LackSkill3,
                            LackSkill3Text, IsCompleteSkill3)
    End Sub
    Private _LackSkill3(mateCnt - 1) As Long
    Public Property LackSkill3(ByVal idx) As Long
        Get
            Return _LackSkill3(idx)
        End Get
        Private Set(ByVal Value As Long)
            _LackSkill3(idx) = Value
        End Set
    End Property
    Public Function GetLackSkill3() As Long()
        Return _LackSkill3
    End Function
    Private _LackSkill3Text As String = ""
    Public Property LackSkill3Text As String
        Get
            Return _LackSkill3Text
        End Get
        Private Set(value As String)
            If value = "" Then
                _LackSkill3Text = ""
            Else
                If _LackSkill3Text = "" Then
                    _LackSkill3Text = langData.systemLang(27) + "3 " + langData.systemLang(28) + vbNewLine + value
                Else
                    _LackSkill3Text += vbNewLine + value
                End If
            End If
        End Set
    End Property
    Public Property IsCompleteSkill3 As Boolean = True

    ''' <summary>
    ''' オペレータのモジュールX前提素材
    ''' これを達成すれば一色の素材の消費はない
    ''' </summary>
    Public Overrides Sub OnModuleXChanged()
        If curStats.ModuleX > tgtStats.ModuleX Then
            tgtStats.ModuleX = curStats.ModuleX
        End If

        '計算
        ReDim _LackModuleX(mateCnt - 1)
        LackModuleXText = ""

        Call HandleStatusChange(curStats.ModuleX, tgtStats.ModuleX, opeInfo.ModuleDataX, _LackModuleX,
                            LackModuleXText, IsCompleteModuleX)
    End Sub
    Private _LackModuleX(mateCnt - 1) As Long
    Public Property LackModuleX(ByVal idx) As Long
        Get
            Return _LackModuleX(idx)
        End Get
        Private Set(ByVal Value As Long)
            _LackModuleX(idx) = Value
        End Set
    End Property
    Public Function GetLackModuleX() As Long()
        Return _LackModuleX
    End Function

    Private _LackModuleXText As String = ""
    Public Property LackModuleXText As String
        Get
            Return _LackModuleXText
        End Get
        Private Set(value As String)
            If value = "" Then
                _LackModuleXText = ""
            Else
                If _LackModuleXText = "" Then
                    _LackModuleXText = langData.systemLang(29) + "X" + vbNewLine + value
                Else
                    _LackModuleXText += vbNewLine + value
                End If
            End If
        End Set
    End Property
    Public Property IsCompleteModuleX As Boolean = True

    ''' <summary>
    ''' オペレータのモジュールY前提素材
    ''' これを達成すれば一色の素材の消費はない
    ''' </summary>
    Public Overrides Sub OnModuleYChanged()
        If curStats.ModuleY > tgtStats.ModuleY Then
            tgtStats.ModuleY = curStats.ModuleY
        End If

        '計算
        ReDim _LackModuleY(mateCnt - 1)
        LackModuleYText = ""

        Call HandleStatusChange(curStats.ModuleY, tgtStats.ModuleY, opeInfo.ModuleDataY, _LackModuleY,
                            LackModuleYText, IsCompleteModuleY)
    End Sub
    Private _LackModuleY(mateCnt - 1) As Long
    Public Property LackModuleY(ByVal idx) As Long
        Get
            Return _LackModuleY(idx)
        End Get
        Private Set(ByVal Value As Long)
            _LackModuleY(idx) = Value
        End Set
    End Property
    Public Function GetLackModuleY() As Long()
        Return _LackModuleY
    End Function
    Private _LackModuleYText As String = ""
    Public Property LackModuleYText As String
        Get
            Return _LackModuleYText
        End Get
        Private Set(value As String)
            If value = "" Then
                _LackModuleYText = ""
            Else
                If _LackModuleYText = "" Then
                    _LackModuleYText = langData.systemLang(29) + "Y" + vbNewLine + value
                Else
                    _LackModuleYText += vbNewLine + value
                End If
            End If
        End Set
    End Property
    Public Property IsCompleteModuleY As Boolean = True

    ''' <summary>
    ''' オペレータのモジュールD前提素材
    ''' これを達成すれば一色の素材の消費はない
    ''' </summary>
    Public Overrides Sub OnModuleDChanged()
        If curStats.ModuleD > tgtStats.ModuleD Then
            tgtStats.ModuleD = curStats.ModuleD
        End If

        '計算
        ReDim _LackModuleD(mateCnt - 1)
        LackModuleDText = ""

        Call HandleStatusChange(curStats.ModuleD, tgtStats.ModuleD, opeInfo.ModuleDataD, _LackModuleD,
                            LackModuleDText, IsCompleteModuleD)
    End Sub
    Private _LackModuleD(mateCnt - 1) As Long
    Public Property LackModuleD(ByVal idx) As Long
        Get
            Return _LackModuleD(idx)
        End Get
        Private Set(ByVal Value As Long)
            _LackModuleD(idx) = Value
        End Set
    End Property
    Public Function GetLackModuleD() As Long()
        Return _LackModuleD
    End Function
    Private _LackModuleDText As String = ""
    Public Property LackModuleDText As String
        Get
            Return _LackModuleDText
        End Get
        Private Set(value As String)
            If value = "" Then
                _LackModuleDText = ""
            Else
                If _LackModuleDText = "" Then
                    _LackModuleDText = langData.systemLang(29) + "D" + vbNewLine + value
                Else
                    _LackModuleDText += vbNewLine + value
                End If
            End If
        End Set
    End Property
    Public Property IsCompleteModuleD As Boolean = True

    ''' <summary>
    ''' オペレータのモジュールA前提素材
    ''' これを達成すれば一色の素材の消費はない
    ''' </summary>
    Public Overrides Sub OnModuleAChanged()
        If curStats.ModuleA > tgtStats.ModuleA Then
            tgtStats.ModuleA = curStats.ModuleA
        End If

        '計算
        ReDim _LackModuleA(mateCnt - 1)
        LackModuleAText = ""

        Call HandleStatusChange(curStats.ModuleA, tgtStats.ModuleA, opeInfo.ModuleDataA, _LackModuleA,
                            LackModuleAText, IsCompleteModuleA)
    End Sub
    Private _LackModuleA(mateCnt - 1) As Long
    Public Property LackModuleA(ByVal idx) As Long
        Get
            Return _LackModuleA(idx)
        End Get
        Private Set(ByVal Value As Long)
            _LackModuleA(idx) = Value
        End Set
    End Property
    Public Function GetLackModuleA() As Long()
        Return _LackModuleA
    End Function
    Private _LackModuleAText As String = ""
    Public Property LackModuleAText As String
        Get
            Return _LackModuleAText
        End Get
        Private Set(value As String)
            If value = "" Then
                _LackModuleAText = ""
            Else
                If _LackModuleAText = "" Then
                    _LackModuleAText = langData.systemLang(29) + "A" + vbNewLine + value
                Else
                    _LackModuleAText += vbNewLine + value
                End If
            End If
        End Set
    End Property
    Public Property IsCompleteModuleA As Boolean = True

    ''' <summary>
    ''' Shared worker for skills and modules: levelMaterial(i) holds the cost of reaching level i,
    ''' so levels curStatus + 1 through tgtStatus are summed into lack, and going from 2 to 4 adds
    ''' entries 3 and 4. The caller must have zeroed lack, because the sums are added on top.
    ''' </summary>
    Private Sub HandleStatusChange(ByVal curStatus As Long, ByVal tgtStatus As Long,
                                    ByRef levelMaterial As Dictionary(Of Long, Long)(),
                                    ByRef lack() As Long, ByRef lackText As String, ByRef isComplete As Boolean)
        If curStatus < tgtStatus Then

            ' The text is built here with explicit separators, unlike the elite path, because this
            ' local copy does not pass through the appending setter until the call returns.
            lackText = ""
            '基準素材
            For i As Long = curStatus + 1 To tgtStatus
                Call IncreaseLackMaterial(lack, levelMaterial(i))
            Next

            '文字列に変換
            For i = 0 To mateCnt - 1
                If lack(i) > 0 Then
                    lackText = If(lackText = "", "", lackText + vbNewLine) + langData.mateNameLang(mateIndexName(i)) + " : " + lack(i).ToString()
                End If
            Next
            isComplete = False
        Else
            ' When the target is already met, lack stays all zero and lackText stays empty, so the
            ' write-back clears the property's text.
            isComplete = True
        End If
    End Sub
    ''' <summary>
    ''' Dictionary keys are used directly as array indexes, not mapped through mateNameIndex, so
    ''' each key must lie in 0 to mateCnt - 1; counts for the same key from several levels add up.
    ''' </summary>
    Private Sub IncreaseLackMaterial(ByRef lack() As Long, ByVal dic As Dictionary(Of Long, Long))
        For Each keyValue In dic
            lack(keyValue.Key) += keyValue.Value
        Next
    End Sub
End Class
