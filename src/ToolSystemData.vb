' Holds tool settings as plain auto-properties with inline defaults: language mode, checkbox
' states, window placement, a string-keyed column flag map and an event-plan flag.
Imports Newtonsoft.Json

Public Class ToolSystemData
    Property LangMode As Integer = 2
    Property SaveToSizPosChecked As Boolean = False
    Property TrustSyncChecked As Boolean = False
    Property WindowPosition As WindowPosition
    Property ColumnsFilter As New Dictionary(Of String, Boolean)
    Property EventPlan As Boolean = False
End Class
Public Class WindowPosition
    Property Left = 0
    Property Top = 0
    Property Width = 0
    Property Height = 0
End Class
