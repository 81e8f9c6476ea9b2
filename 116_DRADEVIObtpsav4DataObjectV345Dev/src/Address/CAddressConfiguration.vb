' Holds three string settings for address entries: whether the feature is supported, a maximum
' value and whether users may edit it. Copy and Equals work on all three fields together. All
' three fields start as empty strings, so Equals can call String.Equals on them unless a caller
' assigns Nothing. Copy can share the strings themselves because .NET strings are immutable.
Namespace Address
    ''' <summary>アドレス情報</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Address")> _
    Public Class CAddressConfiguration
        ''' <summary>対応可否</summary>
        Public Property Support() As String
            Get
                Return (mySupport)
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so the member-wise Equals below can call
        ''' Equals on it.
        ''' </summary>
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
        ''' <summary>ユーザー編集可否</summary>
        Public Property UserEdit() As String
            Get
                Return (myUserEdit)
            End Get
            Set(ByVal Value As String)
                myUserEdit = Value
            End Set
        End Property

        Private myUserEdit As String = ""
        ''' <summary>ディープコピー（Equals(this.Copy())は必ずTrueとなる）</summary>
        ''' <returns></returns>
        Public Function Copy() As CAddressConfiguration
            ' Assigning the strings is enough for an independent copy because strings cannot be
            ' changed in place.
            Dim result As New CAddressConfiguration
            With result
                .Support = Support
                .MaxValue = MaxValue
                .UserEdit = UserEdit
            End With
            Return (result)
        End Function
        ''' <summary>内容が等しいか？（暗黙ではこれを用いてください）</summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            ' A null objInfo throws here instead of returning False. The fields are compared in
            ' order with case-sensitive String.Equals, and the first mismatch returns False.
            With objInfo
                If Me.Support.Equals(.Support) = False Then
                    Return (False)
                End If
                If Me.MaxValue.Equals(.MaxValue) = False Then
                    Return (False)
                End If
                If Me.UserEdit.Equals(.UserEdit) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function
    End Class

End Namespace
