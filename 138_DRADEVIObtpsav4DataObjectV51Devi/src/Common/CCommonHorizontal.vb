' Holds an enable flag, a direction and a value as strings, all initially empty. Copy produces an
' independent duplicate, and Equals compares the three strings in order. CCommonHorizontal2 has
' the same shape without the enable flag.
Namespace Common

    Public Class CCommonHorizontal

#Region "  Member Definition  "

        '有効/無効
        Private myEnable As String = ""
        '方向
        Private myDirection As String = ""
        '数値
        Private myValue As String = ""

#End Region

#Region " Property Definition "
        '有効・無効
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return (myEnable)
            End Get
        End Property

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
                ' Inside this setter, Value names the parameter, not the property, so the
                ' assignment stores the argument.
                myValue = Value
            End Set
            Get
                Return (myValue)
            End Get
        End Property

#End Region

#Region "  Methods  "

        Public Function Copy() As CCommonHorizontal
            Dim newClass As New CCommonHorizontal()

            With newClass
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
            End With

            Return (newClass)

        End Function

        ''' <summary>
        ''' All three strings are compared ordinally, Enable first, and any mismatch returns False.
        ''' Because Value is text, "5" and "05" differ. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return (False)
                End If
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
