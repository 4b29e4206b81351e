' Named integer positions for saved operator fields, language choices and sections of the language
' data, class order, growth steps, CSV column positions, and saved window geometry.
Namespace MainData
    ''' <summary>
    ''' Ten current fields and ten target fields follow in the same order, so a target value is its
    ''' current value plus 10. For example, CurrentElite 4 gives TargetElite 14, and Group ends up
    ''' at 24.
    ''' </summary>
    Public Enum ReadUserOperatorData
        Code = 0
        Potential
        Trust
        Paradox
        CurrentElite
        CurrentLevel
        CurrentSkill
        CurrentSkill1
        CurrentSkill2
        CurrentSkill3
        CurrentModuleX
        CurrentModuleY
        CurrentModuleD
        CurrentModuleA

        TargetElite
        TargetLevel
        TargetSkill
        TargetSkill1
        TargetSkill2
        TargetSkill3
        TargetModuleX
        TargetModuleY
        TargetModuleD
        TargetModuleA

        Group
    End Enum

    ''' <summary>
    ''' Numbering starts at 1, and MAX is one past the last language, so the valid modes run from 1
    ''' to MAX - 1.
    ''' </summary>
    Public Enum LanguageMode
        Japanese = 1
        English = 2
        Chinese = 3
        MAX = 4
    End Enum

    ''' <summary>
    ''' Vanguard through Specialist sit at 3 to 10 in ClassNum order, so a ClassNum value plus 3
    ''' gives the matching member.
    ''' </summary>
    Public Enum LanguageReadMode
        System = 0
        Sex
        Job
        Vanguard
        Guard
        Defender
        Sniper
        Caster
        Medic
        Supporter
        Specialist
        Race
        Faction
        Place
        OperatorName
        MaterialName
    End Enum

    Public Enum ClassNum
        Vanguard = 0
        Guard
        Defender
        Sniper
        Caster
        Medic
        Supporter
        Specialist
    End Enum

    ''' <summary>
    ''' 2 elite steps, 6 skill levels, 9 masteries and 4 modules with 3 stages each give values 0 to
    ''' 28.
    ''' </summary>
    Public Enum GrowStep
        昇進1 = 0
        昇進2
        スキルレベル2
        スキルレベル3
        スキルレベル4
        スキルレベル5
        スキルレベル6
        スキルレベル7
        スキル1特化1
        スキル1特化2
        スキル1特化3
        スキル2特化1
        スキル2特化2
        スキル2特化3
        スキル3特化1
        スキル3特化2
        スキル3特化3
        モジュールX1
        モジュールX2
        モジュールX3
        モジュールY1
        モジュールY2
        モジュールY3
        モジュールD1
        モジュールD2
        モジュールD3
        モジュールA1
        モジュールA2
        モジュールA3
    End Enum

    Public Enum CsvOpeInfoData
        Code = 0
        Rarity
        Sex
        Job
        ByUse
        Race
        Faction
        Place
        AddDate
        AddDateForGlobal
        Paradox
        Alr_ModX
        Alr_ModY
        Alr_ModD
        Alr_ModA
        Alternate
        Page
    End Enum

    ''' <summary>
    ''' Material n is at 2n and its count is at 2n + 1. For example, Material2 is 4 and Count2 is 5.
    ''' </summary>
    Public Enum CsvOpeMateData
        Code = 0
        GrowStep
        Material1
        Count1
        Material2
        Count2
        Material3
        Count3
    End Enum

    ''' <summary>
    ''' This uses the same pairing, with Rarity taking the place of GrowStep at position 1.
    ''' </summary>
    Public Enum CsvMateDataNo
        ID = 0
        Rarity
        Material1
        Count1
        Material2
        Count2
        Material3
        Count3
    End Enum

    ''' <summary>
    ''' Position comes first, then size.
    ''' </summary>
    Public Enum SystemWindow
        PosX = 0
        PosY
        Width
        Height
    End Enum
End Namespace
