''' <summary>
''' Holds a single helper, Assign, which writes one value into several ByRef variables in a single
''' call.
''' </summary>
Module Libraries
    ''' <summary>
    ''' 複数の参照・オブジェクトに、1つのオブジェクトを代入する
    ''' </summary>
    ''' <param name="Value">代入されるオブジェクト</param>
    ''' <param name="v1">参照を維持するオブジェクト</param>
    ''' <param name="v2">参照を維持するオブジェクト</param>
    ''' <param name="v3">参照を維持するオブジェクト</param>
    ''' <param name="v4">参照を維持するオブジェクト</param>
    ''' <param name="v5">参照を維持するオブジェクト</param>
    ''' <param name="v6">参照を維持するオブジェクト</param>
    ''' <param name="v7">参照を維持するオブジェクト</param>
    ''' <param name="v8">参照を維持するオブジェクト</param>
    ''' <param name="v9">参照を維持するオブジェクト</param>
    Public Sub Assign(ByVal Value As Object, ByRef v1 As Object, Optional ByRef v2 As Object = Nothing, Optional ByRef v3 As Object = Nothing, Optional ByRef v4 As Object = Nothing, Optional ByRef v5 As Object = Nothing, Optional ByRef v6 As Object = Nothing, Optional ByRef v7 As Object = Nothing, Optional ByRef v8 As Object = Nothing, Optional ByRef v9 As Object = Nothing)
        ' v1 is always written. Each later variable is written only while it and every variable
        ' before it still hold something, so the chain stops at the first one that is Nothing.
        v1 = Value
        ' Example: with Assign(x, a, b, c) and b equal to Nothing, only a receives x, and c keeps
        ' its old value even if it is set. Omitted optional arguments default to Nothing, so they
        ' also end the chain.
        If Not IsNothing(v2) Then
            v2 = Value
            If Not IsNothing(v3) Then
                v3 = Value
                If Not IsNothing(v4) Then
                    v4 = Value
                    If Not IsNothing(v5) Then
                        v5 = Value
                        If Not IsNothing(v6) Then
                            v6 = Value
                            If Not IsNothing(v7) Then
                                v7 = Value
                                If Not IsNothing(v8) Then
                                    v8 = Value
                                    If Not IsNothing(v9) Then
                                        v9 = Value
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Module
