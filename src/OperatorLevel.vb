' Holds one operator's growth state: elite stage, level, skill level, three special skill ranks
' and four module ranks. Every assignment except Rarity is clamped into its allowed range before
' it is stored. Level and skill caps depend on Rarity and Elite, so changing Elite trims the
' values that depend on it. Each accepted change raises PropertyChanged under the property's name
' through CallerMemberName, and an assignment that leaves the value unchanged after clamping
' raises nothing. Rarity has to be set before the other values because the caps are looked up from
' it.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices

Public Class OperatorLevel
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' Defaults the constructor assigns; DEF_SKILLSPECIAL serves the three special skills and
    ''' DEF_MODULE the four modules.
    ''' </summary>
    Public Const DEF_ELITE As Short = 0   '標準
    Public Const DEF_LEVEL As Short = 1   '標準
    Public Const DEF_SKILL As Short = 1   '標準
    Public Const DEF_SKILLSPECIAL As Short = 0
    Public Const DEF_MODULE As Short = 0   '標準

    ''' <summary>
    ''' Level caps indexed as (rarity, elite): rarity 4 gives 45, 60 and 70 for elite 0, 1 and 2.
    ''' Row 0 holds -1, which the Level setter lifts to 1. Rarity must lie between 0 and 6 for this
    ''' lookup to succeed.
    ''' </summary>
    Private ReadOnly MAXLEVEL(,) As Integer = {
        {-1, -1, -1},
        {30, 0, 0},
        {30, 0, 0},
        {40, 55, 0},
        {45, 60, 70},
        {50, 70, 80},
        {50, 80, 90}
        } '0=乗せない

    ''' <summary>
    ''' Assigns in dependency order: Rarity first, then Elite, then Level and Skill, so each cap
    ''' lookup sees the values it needs. The parameter is untyped and converted with CShort, so the
    ''' rarity can arrive as a number or as numeric text.
    ''' </summary>
    Public Sub New(rare)
        Rarity = CShort(rare)
        Elite = DEF_ELITE
        Level = DEF_LEVEL
        Skill = DEF_SKILL
        Skill1 = DEF_SKILLSPECIAL
        Skill2 = DEF_SKILLSPECIAL
        Skill3 = DEF_SKILLSPECIAL
        ModuleX = DEF_MODULE
        ModuleY = DEF_MODULE
        ModuleD = DEF_MODULE
        ModuleA = DEF_MODULE
    End Sub

    Private _Rarity As Short
    ''' <summary>
    ''' Has no range check and raises no notification. Changing it does not re-clamp Elite, Level or
    ''' Skill; only later cap lookups use the new value.
    ''' </summary>
    Public Property Rarity As Short
        Get
            Return _Rarity
        End Get
        Set(value As Short)
            _Rarity = value
        End Set
    End Property
    Private _elite As Short
    Public Property Elite As Short
        Get
            Return _elite
        End Get
        Set(value As Short)
            ' Caps elite by rarity: 1 and 2 stay at 0, 3 tops out at 1, and anything higher tops
            ' out at 2. Only the upper bound is enforced, so the value must not be negative for
            ' the MAXLEVEL lookup.
            Select Case Rarity
                Case 1, 2
                    value = 0
                Case 3
                    If value > 1 Then
                        value = 1
                    End If
                Case Else
                    If value > 2 Then
                        value = 2
                    End If
            End Select
            If _elite <> value Then
                _elite = value
                ' A lower cap trims the level directly in the field, so only an Elite notification
                ' is raised and listeners must reread Level. Example: rarity 4 at elite 2, level
                ' 70, dropped to elite 1 becomes level 60. Skill is set again so that its own cap
                ' for the new elite applies, with its own notification.
                Dim mlv As Integer = MAXLEVEL(Rarity, Elite)
                ' Level is only ever lowered here, never raised. For example, rarity 5 at elite 0
                ' and level 50 stays at 50 after promotion to elite 1.
                If _level > mlv Then
                    _level = mlv
                End If
                Skill = _skill
                ' Raised after any Skill notification from the line above, so an Elite handler
                ' already sees the clamped skill.
                OnPropertyChanged
            End If
        End Set
    End Property
    Private _level As Short
    Public Property Level As Short
        Get
            Return _level
        End Get
        Set(value As Short)
            ' Clamps into the range 1 to cap: rarity 6 at elite 2 accepts up to 90, so 95 stores
            ' 90, and 0 or less stores 1. The floor runs last, so a cap of -1 still yields 1.
            Dim mlv As Integer = MAXLEVEL(Rarity, Elite)
            If value > mlv Then
                value = mlv
            End If
            If value < 1 Then
                value = 1
            End If
            If _level <> value Then
                _level = value
                OnPropertyChanged
            End If
        End Set
    End Property
    Private _skill As Short
    Public Property Skill As Short
        Get
            Return _skill
        End Get
        Set(value As Short)
            ' Skill tops out at 4 before promotion and at 7 from elite 1 on, so 9 at elite 0
            ' stores 4. The minimum is 1.
            If Elite = 0 Then
                If value > 4 Then
                    value = 4
                End If
            Else
                If value > 7 Then
                    value = 7
                End If
            End If
            If value < 1 Then
                value = 1
            End If
            If _skill <> value Then
                _skill = value
                OnPropertyChanged
            End If
        End Set
    End Property
    Private _skill1 As Short
    Public Property Skill1 As Short
        Get
            Return _skill1
        End Get
        Set(value As Short)
            ' Special skill ranks range from 0 to 3, with 0 as the default; out-of-range input is
            ' clamped, not rejected.
            If value > 3 Then
                value = 3
            End If
            If value < 0 Then
                value = 0
            End If
            If _skill1 <> value Then
                _skill1 = value
                OnPropertyChanged
            End If
        End Set
    End Property
    Private _skill2 As Short
    Public Property Skill2 As Short
        Get
            Return _skill2
        End Get
        Set(value As Short)
            If value > 3 Then
                value = 3
            End If
            If value < 0 Then
                value = 0
            End If
            If _skill2 <> value Then
                _skill2 = value
                OnPropertyChanged
            End If
        End Set
    End Property
    Private _skill3 As Short
    Public Property Skill3 As Short
        Get
            Return _skill3
        End Get
        Set(value As Short)
            If value > 3 Then
                value = 3
            End If
            If value < 0 Then
                value = 0
            End If
            If _skill3 <> value Then
                _skill3 = value
                OnPropertyChanged
            End If
        End Set
    End Property
    Private _moduleX As Short
    Public Property ModuleX As Short
        Get
            Return _moduleX
        End Get
        Set(value As Short)
            ' Module ranks use the same 0 to 3 clamp as the special skills, independent of rarity
            ' or elite.
            If value > 3 Then
                value = 3
            End If
            If value < 0 Then
                value = 0
            End If
            If _moduleX <> value Then
                _moduleX = value
                OnPropertyChanged
            End If
        End Set
    End Property
    Private _moduleY As Short
    Public Property ModuleY As Short
        Get
            Return _moduleY
        End Get
        Set(value As Short)
            If value > 3 Then
                value = 3
            End If
            If value < 0 Then
                value = 0
            End If
            If _moduleY <> value Then
                _moduleY = value
                OnPropertyChanged
            End If
        End Set
    End Property
    Private _moduleD As Short
    Public Property ModuleD As Short
        Get
            Return _moduleD
        End Get
        Set(value As Short)
            If value > 3 Then
                value = 3
            End If
            If value < 0 Then
                value = 0
            End If
            If _moduleD <> value Then
                _moduleD = value
                OnPropertyChanged
            End If
        End Set
    End Property
    Private _moduleA As Short
    Public Property ModuleA As Short
        Get
            Return _moduleA
        End Get
        Set(value As Short)
            If value > 3 Then
                value = 3
            End If
            If value < 0 Then
                value = 0
            End If
            If _moduleA <> value Then
                _moduleA = value
                OnPropertyChanged
            End If
        End Set
    End Property

    Public Event PropertyChanged As PropertyChangedEventHandler _
    Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' CallerMemberName fills in the calling property's name, e.g. "Level", which is the text
    ''' OperatorsManagerObserver matches; renaming a property changes the name in the event.
    ''' </summary>
    Protected Sub OnPropertyChanged(<CallerMemberName> Optional propertyName As String = "")
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
