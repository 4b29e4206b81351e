''' <summary>
''' Carries one operator's catalogue record: identifiers, release dates, flags and classification
''' numbers, plus per-stage lookup tables and a shortfall array. Each table is an array of
''' Dictionary(Of Long, Long) that its indexed setter grows through DicDataInit. The indexed getter
''' returns Nothing until DataValid sees a non-empty array, and a parameterless property hands out
''' the whole array. LackMaterial works differently: its array must be sized with RedimLackMaterial
''' before any element is read or written. Rarity is stored as text without star marks and read back
''' as its number.
''' </summary>
Public Class OperatorsInfo
    ''' <summary>
    ''' Assigning Nothing gives value members their defaults, so the Short fields become 0 and
    ''' AddDate becomes DateTime.MinValue. Assigning "" to Rarity goes through its setter, while the
    ''' tables and the shortfall array start unallocated.
    ''' </summary>
    Public Sub New()
        Code = ""
        AddDate = Nothing
        AddDateForGlobal = Nothing
        Alternate = ""
        Upgrade = False
        Paradox = False
        Sex = 0
        Rarity = ""
        Job = Nothing
        ByUse = Nothing
        Race = Nothing
        Faction = Nothing
        Alr_ModuleX = False
        Alr_ModuleY = False
        Alr_ModuleD = False
        Place = Nothing
        _Elite = Nothing
        _SkillLevel = Nothing
        _Skill1Level = Nothing
        _Skill2Level = Nothing
        _Skill3Level = Nothing
        _ModuleDataX = Nothing
        _ModuleDataY = Nothing
        _ModuleDataD = Nothing

        _LackMaterial = Nothing
        _Page = Nothing
        Complete = False
    End Sub
    Public Property Code As String
    Public Property AddDate As DateTime
    Public Property AddDateForGlobal As DateTime?
    ''' <summary>
    ''' True once a date for the global release is stored; AddDate alone does not count.
    ''' </summary>
    Public Function Already() As Boolean
        Return AddDateForGlobal.HasValue
    End Function
    Public Property Alternate As String
    Public Property Upgrade As Boolean
    Public Property Paradox As Boolean
    Public Property Sex As Short
    Private _rarity As String
    Public Property Rarity As String
        Get
            ' Short.Parse turns the stored text into a number and VB converts it back to String,
            ' so stored "05" reads as "5". The text must parse as a Short, otherwise the read
            ' throws.
            Return Short.Parse(_rarity)
        End Get
        Set(value As String)
            ' Every "☆" is removed, so "☆☆5" and "5" store the same text; all other characters are
            ' kept as given.
            _rarity = value.Replace("☆", "")
        End Set
    End Property
    Public Property Job As Short
    Public Property ByUse As Short
    Public Property Race As Short
    Public Property Faction As Short

    Public Property Alr_ModuleX As Boolean
    Public Property Alr_ModuleY As Boolean
    Public Property Alr_ModuleD As Boolean
    Public Property Alr_ModuleA As Boolean

    Public Property Place As Short
    ''' <summary>
    ''' Nullable, so having no page stays distinct from page 0.
    ''' </summary>
    Public Property Page As Short?
    'level check
    '0:標準、1:昇進1、2:特化
    Private _Elite As Dictionary(Of Long, Long)()
    ''' <summary>
    ''' Default property, so an instance can be indexed directly as info(idx). The getter only
    ''' checks that the array is non-empty, so idx must still lie inside its bounds.
    ''' </summary>
    Default Public Property Elite(ByVal idx As Short) As Dictionary(Of Long, Long)
        Get
            If ValidElite() Then
                Return _Elite(idx)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Dictionary(Of Long, Long))
            ' Grows the array first so that idx is a valid slot. For example, setting index 2 on
            ' an empty table leaves slots 0 and 1 as Nothing.
            DicDataInit(_Elite, idx)
            _Elite(idx) = value
        End Set
    End Property
    Public Function ValidElite() As Boolean
        Return DataValid(_Elite)
    End Function
    Private _SkillLevel As Dictionary(Of Long, Long)()
    Public Property SkillLevel(ByVal idx As Short) As Dictionary(Of Long, Long)
        Get
            If ValidSkillLevel() Then
                Return _SkillLevel(idx)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Dictionary(Of Long, Long))
            DicDataInit(_SkillLevel, idx)
            _SkillLevel(idx) = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the stored array itself, Nothing before the first indexed set, so callers see later
    ''' writes and can change its elements.
    ''' </summary>
    Public ReadOnly Property SkillLevel() As Dictionary(Of Long, Long)()
        Get
            Return _SkillLevel
        End Get
    End Property
    Public Function ValidSkillLevel() As Boolean
        Return DataValid(_SkillLevel)
    End Function
    Private _Skill1Level As Dictionary(Of Long, Long)()
    Public Property Skill1Level(ByVal idx As Short) As Dictionary(Of Long, Long)
        Get
            If ValidSkill1Level() Then
                Return _Skill1Level(idx)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Dictionary(Of Long, Long))
            DicDataInit(_Skill1Level, idx)
            _Skill1Level(idx) = value
        End Set
    End Property
    Public ReadOnly Property Skill1Level() As Dictionary(Of Long, Long)()
        Get
            Return _Skill1Level
        End Get
    End Property
    Public Function ValidSkill1Level() As Boolean
        Return DataValid(_Skill1Level)
    End Function
    Private _Skill2Level As Dictionary(Of Long, Long)()
    Public Property Skill2Level(ByVal idx As Short) As Dictionary(Of Long, Long)
        Get
            If ValidSkill2Level() Then
                Return _Skill2Level(idx)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Dictionary(Of Long, Long))
            DicDataInit(_Skill2Level, idx)
            _Skill2Level(idx) = value
        End Set
    End Property
    Public ReadOnly Property Skill2Level() As Dictionary(Of Long, Long)()
        Get
            Return _Skill2Level
        End Get
    End Property
    Public Function ValidSkill2Level() As Boolean
        Return DataValid(_Skill2Level)
    End Function
    Private _Skill3Level As Dictionary(Of Long, Long)()
    Public Property Skill3Level(ByVal idx As Short) As Dictionary(Of Long, Long)
        Get
            If ValidSkill3Level() Then
                Return _Skill3Level(idx)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Dictionary(Of Long, Long))
            DicDataInit(_Skill3Level, idx)
            _Skill3Level(idx) = value
        End Set
    End Property
    Public ReadOnly Property Skill3Level() As Dictionary(Of Long, Long)()
        Get
            Return _Skill3Level
        End Get
    End Property
    Public Function ValidSkill3Level() As Boolean
        Return DataValid(_Skill3Level)
    End Function
    Private _ModuleDataX As Dictionary(Of Long, Long)()
    Public Property ModuleDataX(ByVal idx As Short) As Dictionary(Of Long, Long)
        Get
            If ValidModuleDataX() Then
                Return _ModuleDataX(idx)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Dictionary(Of Long, Long))
            DicDataInit(_ModuleDataX, idx)
            _ModuleDataX(idx) = value
        End Set
    End Property
    Public ReadOnly Property ModuleDataX() As Dictionary(Of Long, Long)()
        Get
            Return _ModuleDataX
        End Get
    End Property
    Public Function ValidModuleDataX() As Boolean
        Return DataValid(_ModuleDataX)
    End Function
    Private _ModuleDataY As Dictionary(Of Long, Long)()
    Public Property ModuleDataY(ByVal idx As Short) As Dictionary(Of Long, Long)
        Get
            If ValidModuleDataY() Then
                Return _ModuleDataY(idx)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Dictionary(Of Long, Long))
            DicDataInit(_ModuleDataY, idx)
            _ModuleDataY(idx) = value
        End Set
    End Property
    Public ReadOnly Property ModuleDataY() As Dictionary(Of Long, Long)()
        Get
            Return _ModuleDataY
        End Get
    End Property
    Public Function ValidModuleDataY() As Boolean
        Return DataValid(_ModuleDataY)
    End Function
    Private _ModuleDataD As Dictionary(Of Long, Long)()
    Public Property ModuleDataD(ByVal idx As Short) As Dictionary(Of Long, Long)
        Get
            If ValidModuleDataD() Then
                Return _ModuleDataD(idx)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Dictionary(Of Long, Long))
            DicDataInit(_ModuleDataD, idx)
            _ModuleDataD(idx) = value
        End Set
    End Property
    Public ReadOnly Property ModuleDataD() As Dictionary(Of Long, Long)()
        Get
            Return _ModuleDataD
        End Get
    End Property
    Public Function ValidModuleDataD() As Boolean
        Return DataValid(_ModuleDataD)
    End Function
    Private _ModuleDataA As Dictionary(Of Long, Long)()
    Public Property ModuleDataA(ByVal idx As Short) As Dictionary(Of Long, Long)
        Get
            If ValidModuleDataA() Then
                Return _ModuleDataA(idx)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Dictionary(Of Long, Long))
            DicDataInit(_ModuleDataA, idx)
            _ModuleDataA(idx) = value
        End Set
    End Property
    Public ReadOnly Property ModuleDataA() As Dictionary(Of Long, Long)()
        Get
            Return _ModuleDataA
        End Get
    End Property
    Public Function ValidModuleDataA() As Boolean
        Return DataValid(_ModuleDataA)
    End Function
    ''' <summary>
    ''' ReDim Preserve sets the upper bound to idx, giving idx + 1 slots and keeping existing
    ''' entries. A table that is already long enough is left alone, so it never shrinks: with 3
    ''' slots, idx 1 changes nothing and idx 4 grows it to 5. The array is passed ByRef because
    ''' ReDim replaces it and the new array has to reach the field.
    ''' </summary>
    Private Sub DicDataInit(ByRef data As Dictionary(Of Long, Long)(), ByVal idx As Short)
        If IsNothing(data) OrElse data.Count - 1 < idx Then
            ReDim Preserve data(idx)
        End If
    End Sub
    ''' <summary>
    ''' A table counts as valid once it has at least one slot, even if that slot is Nothing. After
    ''' setting only index 2, slot 0 still reads back as Nothing.
    ''' </summary>
    Private Function DataValid(ByRef data As Dictionary(Of Long, Long)()) As Boolean
        If IsNothing(data) OrElse data.Count = 0 Then
            Return False
        End If
        Return True
    End Function
    'material LACKDATA
    Private _LackMaterial As Long()
    ''' <summary>
    ''' Has no bounds or allocation check, so the array must have been sized by RedimLackMaterial
    ''' and idx must not exceed the bound given there.
    ''' </summary>
    Public Property LackMaterial(ByVal idx As Long) As Long
        Get
            Return _LackMaterial(idx)
        End Get
        Set(ByVal value As Long)
            _LackMaterial(idx) = value
        End Set
    End Property
    ''' <summary>
    ''' idx is the new upper bound, so RedimLackMaterial(4, False) gives five zeros. With pre True,
    ''' existing values are kept and new slots are 0; shrinking drops the values past idx.
    ''' </summary>
    Public Sub RedimLackMaterial(idx As Long, pre As Boolean)
        If pre Then
            ReDim Preserve _LackMaterial(idx)
        Else
            ReDim _LackMaterial(idx)
        End If
    End Sub

    Public Property Complete As Boolean
End Class
