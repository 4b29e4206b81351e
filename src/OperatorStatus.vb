' Tracks one operator's rarity, potential, trust, group letter, and a current and a target
' OperatorLevel. The setters normalise their input. DataClear resets either level by copying every
' readable, writable property from a freshly built OperatorLevel through reflection.
Imports System.Reflection

Public Class OperatorStatus

    Public Const DEF_POTENTIAL As String = "0"
    Public Const DEF_TRUST As String = ""
    Public Const DEF_GROUP As String = "-"

    Private _Potential As String
    Private _trust As String
    Private _Group As String

    ''' <summary>
    ''' Rarity is set before the levels because both OperatorLevel instances and DataClear are built
    ''' from it.
    ''' </summary>
    Public Sub New(rare As Short)
        Code = ""
        Rarity = rare
        CurrentLevel = New OperatorLevel(Me.Rarity)
        TargetLevel = New OperatorLevel(Me.Rarity)
        Potential = DEF_POTENTIAL
        Trust = DEF_TRUST
        Paradox = False
        DataClear(DataClearRange.None)
    End Sub

    ''' <summary>
    ''' Group is always reset, but the levels are reset only for CurrentOnly, TargetOnly or All.
    ''' Values are copied into the existing level objects, so references to CurrentLevel or
    ''' TargetLevel stay valid.
    ''' </summary>
    Public Sub DataClear(
                            range As DataClearRange)

        Group = DEF_GROUP

        Dim clearClass = New OperatorLevel(Me.Rarity)
        Dim olv = GetType(OperatorLevel)
        If range = DataClearRange.CurrentOnly _
        OrElse range = DataClearRange.All Then
            For Each p As PropertyInfo In olv.GetProperties()
                'プロパティが書き込み可能か調べる
                If p.CanRead AndAlso p.CanWrite Then

                    Dim constValue = p.GetValue(clearClass)
                    p.SetValue(Me.CurrentLevel, constValue)
                End If
            Next
        End If
        If range = DataClearRange.TargetOnly _
        OrElse range = DataClearRange.All Then
            For Each p As PropertyInfo In olv.GetProperties()
                If p.CanRead AndAlso p.CanWrite Then

                    Dim constValue = p.GetValue(clearClass)
                    p.SetValue(Me.TargetLevel, constValue)
                End If
            Next
        End If

    End Sub
    Public Property Code As String
    Public Property Rarity As Short

    Public Property Potential As String
        Get
            Return _Potential
        End Get
        Set(value As String)
            ' Non-numeric text throws in CDbl, and numbers outside 0 to 6 become "0": "7" becomes
            ' "0", while "2.5" is kept.
            If Not (CDbl(value) >= 0 AndAlso CDbl(value) <= 6) Then value = 0
            _Potential = value
        End Set
    End Property

    Public Property Trust As String
        Get
            Return _trust
        End Get
        Set(value As String)
            ' Strips tabs and commas, so "1,200" becomes "1200".
            value = Replace(value, vbTab, "")
            _trust = Replace(value, ",", "")
        End Set
    End Property

    Public Property Paradox As Boolean

    Public Property CurrentLevel As OperatorLevel

    Public Property TargetLevel As OperatorLevel
    Public Property Group As String
        Get
            Return _Group
        End Get
        Set(value As String)
            ' Compares whole strings, so "C" and "BX" are kept while "Z" or "" become "-".
            If value < "A" OrElse value > "K" Then
                value = "-"
            End If
            _Group = value
        End Set
    End Property

End Class
