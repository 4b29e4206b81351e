' Plain data holders for materials, experience tables, display colours and stage drops. Their
' Dictionary(Of Long, Long) properties stay Nothing until assigned.
Namespace MainData
    Public Class MaterialsData
        Public Property ID As String
        Public Property Rarity As Short
        Public Property CreateMate As Dictionary(Of Long, Long)
    End Class

    Public Class ExperienceData

        Public Property Coin As Dictionary(Of Long, Long) = Nothing
        Public Property Exp As Dictionary(Of Long, Long) = Nothing 'レアリティ,経験値

    End Class

    Public Class Use_Color
        Public Property NormalColor As Color
        Public Property CurrentColor As Color
        Public Property TargetColor As Color
        Public Property OutOfCalc As Color
        Public Property NotCoveredColor As Color

        ''' <summary>
        ''' This is the default property, so useColor(3) reads operator rarity colour 3. It throws
        ''' until RedimOperaterRarity has created the array.
        ''' </summary>
        Default Public Property RarityColor(idx As Short) As Color
            Get
                Return _OperatorRarity(idx)
            End Get
            Set(Value As Color)
                _OperatorRarity(idx) = Value
            End Set
        End Property

        Private _OperatorRarity() As Color = Nothing
        ''' <summary>
        ''' ReDim allocates idx + 1 slots (0 to idx) and discards any colours stored earlier;
        ''' ItemRarity works the same way but is not the default.
        ''' </summary>
        Public Sub RedimOperaterRarity(idx As Short)
            ReDim _OperatorRarity(idx)
        End Sub

        Public Property ItemRarity(idx As Short) As Color
            Get
                Return _ItemRarity(idx)
            End Get
            Set(Value As Color)
                _ItemRarity(idx) = Value
            End Set
        End Property
        Private _ItemRarity() As Color = Nothing
        Public Sub RedimItemRarity(idx As Short)
            ReDim _ItemRarity(idx)
        End Sub
    End Class

    Public Class StageDropData
        Public Property Stage As String
        Public Property Drop As Dictionary(Of Long, Long)
    End Class

End Namespace
