' Base for classes that react to changes in an operator's current and target OperatorLevel. The
' constructor subscribes one handler to both objects' PropertyChanged events and keeps references
' to them. The handler routes each change by property name to an abstract hook that a subclass
' implements. The same hook runs whichever object changed, so a subclass compares curStats and
' tgtStats itself, and names outside the list are ignored.
Imports System.ComponentModel

Public MustInherit Class OperatorsManagerObserver
    Protected ReadOnly curStats As OperatorLevel '現在のステータス
    Protected ReadOnly tgtStats As OperatorLevel '目標のステータス
    Public MustOverride Sub OnEliteChanged()
    Public MustOverride Sub OnLevelChanged()
    Public MustOverride Sub OnSkillChanged()
    Public MustOverride Sub OnSkill1Changed()
    Public MustOverride Sub OnSkill2Changed()
    Public MustOverride Sub OnSkill3Changed()
    Public MustOverride Sub OnModuleXChanged()
    Public MustOverride Sub OnModuleYChanged()
    Public MustOverride Sub OnModuleDChanged()
    Public MustOverride Sub OnModuleAChanged()

    Protected Sub New(ByVal operatorsData As OperatorStatus)
        ' Subscriptions are added here and never removed by this class, so the two level objects
        ' keep the observer reachable for as long as they live.
        AddHandler operatorsData.CurrentLevel.PropertyChanged, AddressOf HandlePropertyChange
        AddHandler operatorsData.TargetLevel.PropertyChanged, AddressOf HandlePropertyChange

        curStats = operatorsData.CurrentLevel
        tgtStats = operatorsData.TargetLevel
    End Sub

    Private Sub HandlePropertyChange(sender As Object, e As PropertyChangedEventArgs)
        ' The case texts must match the names OperatorLevel raises. An Elite change may arrive
        ' first as Skill and then as Elite.
        Select Case e.PropertyName
            Case "Elite"
                OnEliteChanged()
            Case "Level"
                OnLevelChanged()
            Case "Skill"
                OnSkillChanged()
            Case "Skill1"
                OnSkill1Changed()
            Case "Skill2"
                OnSkill2Changed()
            Case "Skill3"
                OnSkill3Changed()
            Case "ModuleX"
                OnModuleXChanged()
            Case "ModuleY"
                OnModuleYChanged()
            Case "ModuleD"
                OnModuleDChanged()
            Case "ModuleA"
                OnModuleAChanged()
        End Select
    End Sub
End Class
