' Records a two-part version number as Integer Major and Minor values that start at 0.
' CConstraintsData and CConstraintsDataInf each own one. Copy gives a new instance with the same
' numbers, and Equals compares Major and then Minor.
Namespace Constraints


    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.Constraints")> _
    Public Class CXmlVersion

        '*****************************************************************************************************************
        '* コンストラクター：CXmlVersion
        '*****************************************************************************************************************
        Public Sub New()
            MyBase.New()
        End Sub

        '***********************************************************************************************************
        ' 値セット：value
        '***********************************************************************************************************

        Private myMajor As Integer = 0
        ''' <summary>
        ''' Stored as an Integer rather than a string, so "6" and "06" cannot differ here; a version
        ''' 6.2 has Major 6 and Minor 2.
        ''' </summary>
        Public Property Major() As Integer
            Get
                Return myMajor
            End Get
            Set(ByVal Value As Integer)
                myMajor = Value
            End Set
        End Property

        Private myMinor As Integer = 0
        ''' <summary>
        ''' Minor is a separate number, not a decimal fraction: Minor 2 and Minor 20 are different
        ''' versions, and version 1.10 is stored as Major 1, Minor 10.
        ''' </summary>
        Public Property Minor() As Integer
            Get
                Return myMinor
            End Get
            Set(ByVal Value As Integer)
                myMinor = Value
            End Set
        End Property

        '*****************************************************************************************************************
        '* 関数名     : Copy
        '* 戻り値     : 自クラスの複製
        '* 機能       : クラスの複製
        '*****************************************************************************************************************
        Public Function Copy() As CXmlVersion
            '-- Local Data--
            Dim tmpInfo As New CXmlVersion

            '-- Copy Function --
            With tmpInfo
                ' Both members are value types, so plain assignment yields an independent copy.
                .Major = Major
                .Minor = Minor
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
        Public Overloads Function Equals(ByVal objInfo As CXmlVersion) As Boolean

            Dim tmpInfo As CXmlVersion

            '-- Check the equality --
            tmpInfo = objInfo
            ' objInfo must not be Nothing. Versions 6.2 and 6.3 pass the Major check and return
            ' False on Minor.
            With tmpInfo
                If Not Major.Equals(.Major) Then Return False
                If Not Minor.Equals(.Minor) Then Return False
            End With
            '-- Equals Function End --
            Return True
            '-- -- -- -- -- -- -- --
        End Function
        '*****************************************************************************************************************
    End Class
End Namespace
