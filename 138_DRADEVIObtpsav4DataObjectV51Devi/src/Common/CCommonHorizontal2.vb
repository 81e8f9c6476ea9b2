' Holds a direction and a value as strings, the same pair as CCommonHorizontal without its enable
' flag, with Copy and an ordinal Equals. The two classes are unrelated types, so neither's Copy or
' Equals accepts the other.
Namespace Common

    Public Class CCommonHorizontal2

#Region "  Member Definition   "

        '方向
        Private myDirection As String = ""
        '数値
        Private myValue As String = ""

#End Region


#Region "   Property Definition "
        '方向
        Public Property Direction() As String
            Set(ByVal Value As String)
                myDirection = Value
            End Set
            Get
                Return (myDirection)
            End Get
        End Property

        '数値
        Public Property Value() As String
            Set(ByVal Value As String)
                ' The parameter named Value hides the property here, so this stores the argument.
                myValue = Value
            End Set
            Get
                Return (myValue)
            End Get
        End Property

#End Region

#Region "   Methods   "

        Public Function Copy() As CCommonHorizontal2
            Dim newClass As New CCommonHorizontal2()

            With newClass
                .Direction = Me.Direction
                .Value = Me.Value
            End With

            Return (newClass)
        End Function

        ''' <summary>
        ''' Direction is compared before Value. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
            With objInfo
                If Me.Direction.Equals(.Direction) = False Then
                    Return (False)
                End If
                If Me.Value.Equals(.Value) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function


#End Region

    End Class

End Namespace
