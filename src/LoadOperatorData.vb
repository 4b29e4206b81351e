''' <summary>
''' Reads two tab-separated tables that each start with a header row: operator rows first, then cost
''' rows that attach material dictionaries to those operators. LOADOPERATORINFODATA fills the
''' operator array, a user-status list, a paired change-tracking array and two dictionaries mapping
''' index to code and back. LoadOperatorMaterialData finds each cost row's operator through that
''' code-to-index dictionary, so it must run second. The two coin tables, indexed by rarity, supply
''' the 龍門幣 entry for elite and module costs.
''' </summary>
Public Class LoadOperatorData
    ''' <summary>
    ''' Reallocates both arrays and appends to the list and dictionaries, so index i means the same
    ''' operator everywhere; returns the operator count.
    ''' </summary>
    Public Shared Function LOADOPERATORINFODATA(filePath As String, ByRef operatorData() As OperatorsInfo, ByRef userOpeData As List(Of OperatorStatus), ByRef opeLack() As OperatorsStatusChanged, ByRef opeNoCode As Dictionary(Of Short, String), ByRef opeCodeNo As Dictionary(Of String, Short))
        Dim csvData() As String
        Dim operatorCount As Short
        Dim arraySplited() As String
        Dim dateTimeOption As String = "yyyy/MM/dd"

        csvData = LoadLibrary.LoadCSVFile(filePath)
        ' Row 0 is the header and is skipped: a header plus three operators gives Count 4,
        ' operatorCount 3 and arrays indexed 0 to 2.
        operatorCount = csvData.Count - 1
        ReDim operatorData(operatorCount - 1)

        ReDim opeLack(operatorCount - 1)

        For i = 0 To operatorCount - 1
            operatorData(i) = New OperatorsInfo()
            ' Each row needs at least 17 fields (indexes 0 to 16) or the indexing below throws;
            ' columns are not in property order, e.g. Sex is column 2 and Job column 3.
            arraySplited = csvData(i + 1).Split(vbTab)
            With operatorData(i)
                .Code = arraySplited(0)
                .Rarity = arraySplited(1)
                .Job = arraySplited(3)
                .Sex = arraySplited(2)
                .ByUse = arraySplited(4)
                .Race = arraySplited(5)
                .Faction = arraySplited(6)
                .Place = arraySplited(7)
                ' ParseExact throws unless the text fits the format. The invariant culture keeps "/"
                ' a slash and the calendar Gregorian, whatever the system's culture.
                .AddDate = Date.ParseExact(arraySplited(8), dateTimeOption, Globalization.CultureInfo.InvariantCulture)
                Select Case (arraySplited(9))
                    ' A blank global date leaves AddDateForGlobal at its default instead of
                    ' failing ParseExact.
                    Case ""

                    Case Else
                        .AddDateForGlobal = Date.ParseExact(arraySplited(9), dateTimeOption, Globalization.CultureInfo.InvariantCulture)
                End Select
                .Alr_ModuleX = arraySplited(11)
                .Alr_ModuleY = arraySplited(12)
                .Alr_ModuleD = arraySplited(13)
                .Alr_ModuleA = arraySplited(14)
                .Paradox = arraySplited(10)
                ' Upgrade is derived from the code, not read from a column: any code containing an
                ' underscore sets it.
                .Upgrade = .Code.Contains("_")
                .Alternate = arraySplited(15)
                Select Case (arraySplited(16))
                    Case ""

                    Case Else
                        .Page = arraySplited(16)
                End Select
            End With
            userOpeData.Add(New OperatorStatus(operatorData(i).Rarity) With {.Code = operatorData(i).Code})
            ' userOpeData(i) is the entry just appended only if the list was empty on entry.
            opeLack(i) = New OperatorsStatusChanged(operatorData(i), userOpeData(i))
            ' Add throws on a repeated key, so a duplicate code stops the load.
            opeNoCode.Add(i, operatorData(i).Code)
            opeCodeNo.Add(operatorData(i).Code, i)
        Next

        Return operatorCount
    End Function

    ''' <summary>
    ''' Rows are rarity, columns elite stage (0 for Elite(1), 1 for Elite(2)); a rarity-5 operator
    ''' with kind 1 adds ELITECOIN(5, 1) = 120000.
    ''' </summary>
    Private Shared ReadOnly ELITECOIN As Long(,) = {{-1, -1}, {0, 0}, {0, 0}, {10000, 0}, {15000, 60000}, {20000, 120000}, {30000, 180000}}
    ''' <summary>
    ''' Columns 0 to 2 are module stages 1 to 3; only modules X, Y and D take an entry from it.
    ''' </summary>
    Public Shared ReadOnly MODULECOIN As Long(,) = {{-1, -1, -1}, {0, 0, 0}, {0, 0, 0}, {0, 0, 0}, {20000, 25000, 30000}, {40000, 50000, 60000}, {80000, 100000, 120000}}

    ''' <summary>
    ''' Each data row is code, cost kind, then name/amount pairs; the pairs form one dictionary
    ''' stored in the slot the kind selects, replacing an earlier row with the same code and kind.
    ''' </summary>
    Public Shared Sub LoadOperatorMaterialData(filePath As String, ByRef opeCodeNo As Dictionary(Of String, Short), mateNameIndex As Dictionary(Of Short, Short), ByRef operatorData() As OperatorsInfo)
        Dim csvData() As String
        Dim arraySplited() As String
        Dim cache As String
        Dim opeNo As Short
        Dim cost As Dictionary(Of Long, Long)

        csvData = LoadLibrary.LoadCSVFile(filePath)
        For k = 0 To csvData.Count - 2
            arraySplited = csvData(k + 1).Split(vbTab)
            cache = arraySplited(0)
            ' A code absent from opeCodeNo throws KeyNotFoundException.
            opeNo = opeCodeNo(cache)
            cost = New Dictionary(Of Long, Long)

            With operatorData(opeNo)
                .Code = cache
                ' Visits name columns 2, 4, 6…; a blank name skips its pair, while a non-blank
                ' name in the last column has no amount and j + 1 throws.
                For j = 2 To UBound(arraySplited) Step 2
                    Select Case (arraySplited(j))
                        Case ""

                        Case Else
                            ' The name cell must convert to a Short key present in mateNameIndex.
                            cost.Add(mateNameIndex(arraySplited(j)), CLng(arraySplited(j + 1)))
                    End Select
                Next

                ' cache now holds the rarity, which selects the coin-table row.
                cache = .Rarity
                ' Kinds 0-1 are elite stages, 2-7 skill levels, 8-16 three levels each for skills
                ' 1 to 3, 17-28 three stages each for modules X, Y, D and A; other values match no
                ' case and the costs are dropped.
                Select Case (arraySplited(1))
                    Case 0
                        ' Add throws if the row already lists the material under
                        ' mateNameIndex(OperatorManagement.龍門幣).
                        cost.Add(mateNameIndex(OperatorManagement.龍門幣), ELITECOIN(CInt(cache), 0))
                        .Elite(1) = cost
                    Case 1
                        cost.Add(mateNameIndex(OperatorManagement.龍門幣), ELITECOIN(CInt(cache), 1))
                        .Elite(2) = cost
                    Case 2
                        .SkillLevel(2) = cost
                    Case 3
                        .SkillLevel(3) = cost
                    Case 4
                        .SkillLevel(4) = cost
                    Case 5
                        .SkillLevel(5) = cost
                    Case 6
                        .SkillLevel(6) = cost
                    Case 7
                        .SkillLevel(7) = cost
                    Case 8
                        .Skill1Level(1) = cost
                    Case 9
                        .Skill1Level(2) = cost
                    Case 10
                        .Skill1Level(3) = cost
                    Case 11
                        .Skill2Level(1) = cost
                    Case 12
                        .Skill2Level(2) = cost
                    Case 13
                        .Skill2Level(3) = cost
                    Case 14
                        .Skill3Level(1) = cost
                    Case 15
                        .Skill3Level(2) = cost
                    Case 16
                        .Skill3Level(3) = cost
                    Case 17
                        cost.Add(mateNameIndex(OperatorManagement.龍門幣), MODULECOIN(CInt(cache), 0))
                        .ModuleDataX(1) = cost
                    Case 18
                        cost.Add(mateNameIndex(OperatorManagement.龍門幣), MODULECOIN(CInt(cache), 1))
                        .ModuleDataX(2) = cost
                    Case 19
                        cost.Add(mateNameIndex(OperatorManagement.龍門幣), MODULECOIN(CInt(cache), 2))
                        .ModuleDataX(3) = cost
                    Case 20
                        cost.Add(mateNameIndex(OperatorManagement.龍門幣), MODULECOIN(CInt(cache), 0))
                        .ModuleDataY(1) = cost
                    Case 21
                        cost.Add(mateNameIndex(OperatorManagement.龍門幣), MODULECOIN(CInt(cache), 1))
                        .ModuleDataY(2) = cost
                    Case 22
                        cost.Add(mateNameIndex(OperatorManagement.龍門幣), MODULECOIN(CInt(cache), 2))
                        .ModuleDataY(3) = cost
                    Case 23
                        cost.Add(mateNameIndex(OperatorManagement.龍門幣), MODULECOIN(CInt(cache), 0))
                        .ModuleDataD(1) = cost
                    Case 24
                        cost.Add(mateNameIndex(OperatorManagement.龍門幣), MODULECOIN(CInt(cache), 1))
                        .ModuleDataD(2) = cost
                    Case 25
                        cost.Add(mateNameIndex(OperatorManagement.龍門幣), MODULECOIN(CInt(cache), 2))
                        .ModuleDataD(3) = cost
                    Case 26
                        .ModuleDataA(1) = cost
                    Case 27
                        .ModuleDataA(2) = cost
                    Case 28
                        .ModuleDataA(3) = cost
                End Select
            End With
        Next
    End Sub

End Class
