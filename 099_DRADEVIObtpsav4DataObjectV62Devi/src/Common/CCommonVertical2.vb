' Holds a direction string and a value string and gives them value semantics. Copy builds a new
' instance and assigns both strings. Equals compares the same two fields in the same order, so a
' copy compares equal to its source until either side is changed.
Namespace Common


    Public Class CCommonVertical2

        '* コンストラクター：CCommonVertical2
        Public Sub New()

        End Sub

        '-----------------------------------------------------------------------------------------
        ' 変数定義
        '-----------------------------------------------------------------------------------------
        Private myDirection As String = ""
        ''' <summary>
        ''' The field starts as an empty string rather than Nothing, and Equals relies on that
        ''' because it calls String.Equals on this instance's field.
        ''' </summary>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property
        '数値型の場合は型変更 Value:Long  Direction:String
        Private myValue As String = ""
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property
        '*****************************************************************************************************************
        '* 関数名     : Copy
        '* 戻り値     : 自クラスの複製
        '* 機能       : クラスの複製
        '*****************************************************************************************************************
        Public Function Copy() As CCommonVertical2
            '-- Local Data--
            Dim tmpInfo As New CCommonVertical2
            ' Strings are immutable, so assigning the same references still gives a copy that
            ' later changes to either object cannot affect.
            With tmpInfo
                .Direction = Direction
                .Value = Value
            End With

            '-- Copy Function End --
            Return tmpInfo
            '-- -- -- -- -- -- -- --
        End Function

        '*****************************************************************************************************************
        '* 関数名     : Equals
        '* 戻り値     : True..  objInfoと自クラスは等しい
        '              : False... objInfoと自クラスは異なる
        '* 機能       : 任意クラスと自クラスの同値確認
        '*****************************************************************************************************************
        Public Overloads Function Equals(ByVal objInfo As CCommonVertical2) As Boolean
            '-- Local Data--
            Dim tmpInfo As CCommonVertical2

            '-- Check the equality --
            tmpInfo = objInfo
            ' objInfo must not be Nothing, since the With block reads its members directly. This
            ' overload does not override Object.Equals(Object), so collection searches that use
            ' Object.Equals still match instances by reference.
            With tmpInfo
                ' String.Equals is ordinal and case-sensitive: Direction "Up" against "up" returns
                ' False here, and the check stops at the first differing field.
                If Not (Direction.Equals(.Direction)) Then
                    Return False
                End If
                If Not (Value.Equals(.Value)) Then
                    Return False
                End If
            End With
            '-- Equals Function End --
            Return True
            '-- -- -- -- -- -- -- --
        End Function

    End Class
End Namespace
