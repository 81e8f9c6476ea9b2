Namespace Constraints


    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.Constraints")> _
    Public Class CTargetValue

        '*****************************************************************************************************************
        '* 値セット：value
        '*****************************************************************************************************************
        '［共通］
        Private myValue As String = ""
        ''' <summary>
        ''' Starts as an empty string, so it is Nothing only if assigned so; Equals needs this
        ''' because it calls Value.Equals.
        ''' </summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        '*****************************************************************************************************************
        '* コンストラクター：CTargetValue
        '*****************************************************************************************************************
        Public Sub New()
            MyBase.New()
        End Sub

        '*****************************************************************************************************************
        '* 関数名     : Copy
        '* 戻り値     : 自クラスの複製
        '* 機能       : クラスの複製
        '*****************************************************************************************************************
        Public Function Copy() As CTargetValue
            '-- Local Data--
            Dim tmpInfo As New CTargetValue

            '-- Copy Function --
            With tmpInfo
                ' Strings are immutable, so assigning the same reference gives an independent
                ' copy.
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
        Public Overloads Function Equals(ByVal objInfo As CTargetValue) As Boolean
            '-- Local Data--
            Dim tmpInfo As CTargetValue

            '-- Check the equality --
            tmpInfo = objInfo
            With tmpInfo
                ' The comparison is ordinal and case-sensitive: "A4" and "a4" are unequal. objInfo
                ' must not be Nothing.
                If Not Value.Equals(.Value) Then Return False
            End With
            '-- Equals Function End --
            Return True
            '-- -- -- -- -- -- -- --
        End Function
    End Class

End Namespace
