' One entry of a CValueList, wrapping a CTargetValue that holds the actual string. Copy builds a
' new CValueInf around a copy of that CTargetValue, and Equals delegates to CTargetValue.Equals,
' so two entries are equal exactly when their value texts are equal.
Namespace Constraints


    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.Constraints")> _
    Public Class CValueInf

        '*****************************************************************************************************************
        '* コンストラクター：CValueInf
        '*****************************************************************************************************************
        Public Sub New()
            MyBase.New()
        End Sub

        '***********************************************************************************************************
        ' 値セット：value
        '***********************************************************************************************************

        Private myTargetValue As New CTargetValue
        ''' <summary>
        ''' Created with the instance, so a new entry holds an empty value string.
        ''' </summary>
        Public Property TargetValue() As CTargetValue
            Get
                Return myTargetValue
            End Get
            Set(ByVal Value As CTargetValue)
                myTargetValue = Value
            End Set
        End Property

        '*****************************************************************************************************************
        '* 関数名     : Copy
        '* 戻り値     : 自クラスの複製
        '* 機能       : クラスの複製
        '*****************************************************************************************************************
        Public Function Copy() As CValueInf
            '-- Local Data--
            Dim tmpInfo As New CValueInf

            '-- Copy Function --
            With tmpInfo
                ' TargetValue.Copy gives a new CTargetValue; without it the copy and the source
                ' would share one object, and setting Value through either would change both.
                .TargetValue = TargetValue.Copy()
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
        Public Overloads Function Equals(ByVal objInfo As CValueInf) As Boolean
            '-- Local Data--
            Dim tmpInfo As CValueInf

            '-- Check the equality --
            tmpInfo = objInfo
            With tmpInfo
                ' objInfo must not be Nothing. Entries wrapping "ON" and "ON" are equal, while
                ' "ON" and "On" are not.
                If Not TargetValue.Equals(.TargetValue) Then Return False
            End With
            '-- Equals Function End --
            Return True
            '-- -- -- -- -- -- -- --
        End Function
        '*****************************************************************************************************************
    End Class
End Namespace
