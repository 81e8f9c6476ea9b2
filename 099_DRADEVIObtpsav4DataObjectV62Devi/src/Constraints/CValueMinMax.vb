' Holds a numeric range as two Long bounds, Min and Max, both starting at 0. Copy returns a new
' instance with the same bounds. Equals compares Min and then Max, so two ranges are equal only
' when both bounds match. CTriggerInf and CTargetInf each own one for their min/max value form.
Namespace Constraints


    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.Constraints")> _
    Public Class CValueMinMax

        '*****************************************************************************************************************
        '* 値セット：
        '*****************************************************************************************************************
        '［共通］
        Private myMin As Long = 0
        ''' <summary>
        ''' Each setter stores the value as given, with no check against the other bound, so the
        ''' order between Min and Max is up to the caller.
        ''' </summary>
        Public Property Min() As Long
            Get
                Return myMin
            End Get
            Set(ByVal Value As Long)
                myMin = Value
            End Set
        End Property

        '［共通］
        Private myMax As Long = 0
        Public Property Max() As Long
            Get
                Return myMax
            End Get
            Set(ByVal Value As Long)
                myMax = Value
            End Set
        End Property

        '*****************************************************************************************************************
        '* コンストラクター：CValueMinMax
        '*****************************************************************************************************************
        Public Sub New()
            MyBase.New()
        End Sub

        '*****************************************************************************************************************
        '* 関数名     : Copy
        '* 戻り値     : 自クラスの複製
        '* 機能       : クラスの複製
        '*****************************************************************************************************************
        Public Function Copy() As CValueMinMax
            '-- Local Data--
            Dim tmpInfo As New CValueMinMax

            '-- Copy Function --
            With tmpInfo
                ' Long values are copied by value, so the copy is fully independent.
                .Min = Min
                .Max = Max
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

        Public Overloads Function Equals(ByVal objInfo As CValueMinMax) As Boolean
            '-- Local Data--
            Dim tmpInfo As CValueMinMax

            '-- Check the equality --
            tmpInfo = objInfo
            With tmpInfo
                ' Long.Equals compares numerically: the ranges 10 to 20 and 10 to 30 pass the Min
                ' check and fail on Max. objInfo must not be Nothing.
                If Not Min.Equals(.Min) Then Return False
                If Not Max.Equals(.Max) Then Return False
            End With
            '-- Equals Function End --
            Return True
            '-- -- -- -- -- -- -- --
        End Function

    End Class

End Namespace
