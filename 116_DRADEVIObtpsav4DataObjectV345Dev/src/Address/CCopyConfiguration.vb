' Holds the support flag and maximum value for the total copy count, both as strings that start
' empty. Copy duplicates both fields, and Equals compares them in order with case-sensitive
' String.Equals. A null argument to Equals throws because nothing checks it first.
Namespace Address
    ''' <summary>コピー総枚数情報</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Address")> _
    Public Class CCopyConfiguration
        ''' <summary>対応可否</summary>
        Public Property Support() As String
            Get
                Return (mySupport)
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property

        Private mySupport As String = ""
        ''' <summary>MAX値</summary>
        Public Property MaxValue() As String
            Get
                Return (myMaxValue)
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property

        Private myMaxValue As String = ""
        ''' <summary>ディープコピー（Equals(this.Copy())は必ずTrueとなる）</summary>
        ''' <returns></returns>
        Public Function Copy() As CCopyConfiguration
            ' Strings are immutable, so plain assignment gives a fully independent copy.
            Dim result As New CCopyConfiguration
            With result
                .Support = Support
                .MaxValue = MaxValue
            End With
            Return (result)
        End Function
        ''' <summary>内容が等しいか？（暗黙ではこれを用いてください）</summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            ' Unlike the collection classes, nothing checks objInfo for null, so Nothing throws
            ' here.
            With objInfo
                If Me.Support.Equals(.Support) = False Then
                    Return (False)
                End If
                If Me.MaxValue.Equals(.MaxValue) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
    End Class

End Namespace
