' Holds a support flag and a maximum value as strings, both defaulting to empty. Copy transfers
' both values to a new instance, and Equals compares them in order.
Namespace Address

    ''' <summary>
    ''' コピーコンフィグレーションクラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV711.Device.Address")> _
    Public Class CCopyConfiguration

        ''' <summary>
        ''' 対応有無を表す文字列を返します.
        ''' </summary>
        ''' <value><c>Value</c>: 対応有無を表す文字列</value>
        ''' <returns>対応有無を表す文字列</returns>
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property
        Private mySupport As String = ""

        ''' <summary>
        ''' 最大値を表す文字列を返します.
        ''' </summary>
        ''' <value><c>Value</c>: 最大値を表す文字列</value>
        ''' <returns>最大値を表す文字列</returns>
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property
        Private myMaxValue As String = ""


        ''' <summary>
        ''' 複製します.
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CCopyConfiguration
            Dim target As New CCopyConfiguration
            With target
                ' Only the two string values are held, so copying their references yields an
                ' instance that shares nothing changeable with this one.
                .Support = Me.Support
                .MaxValue = Me.MaxValue
            End With
            Return target
        End Function

        ''' <summary>
        ''' 比較します
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            With objInfo
                ' An ordinal, case-sensitive comparison that stops at the first mismatch; objInfo
                ' and both local properties must be non-Nothing, or a NullReferenceException
                ' results.
                If Me.Support.Equals(.Support) = False Then
                    Return False
                ElseIf Me.MaxValue.Equals(.MaxValue) = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

    End Class
End Namespace
