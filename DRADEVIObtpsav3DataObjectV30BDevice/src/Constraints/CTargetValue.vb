' Wraps a single string value so it can sit inside CValueInf and be serialized as its own XML
' type. Copy and Equals both work on that one string.
Imports System
Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>ターゲット値情報</summary>
    <XmlType(Namespace:="DataObjectV30B.Device.Constraints")> _
    Public Class CTargetValue

        ''' <summary>
        ''' Starts as an empty string, so Equals can call Value.Equals on a new instance.
        ''' </summary>
        Private myValue As String = ""


        ''' <summary>ターゲットのValue値</summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get

            Set(ByVal Value As String)

                myValue = Value
            End Set
        End Property


        '// メンバ変数をディープコピーすること
        Public Function Copy() As CTargetValue

            Dim copyResult As New CTargetValue()
            With copyResult
                .Value = Me.Value
            End With

            Return copyResult

        End Function

        ''' <summary>
        ''' An ordinal, case-sensitive comparison of the two strings; "1" and "01" are different
        ''' values.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTargetValue) As Boolean
            With objInfo
                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
