' Describes a setting as three strings, an enable value, a direction and a value, each empty by
' default. Copy duplicates all three and Equals matches them in turn; CCommonPositionAdjust holds
' one of these and relies on both methods.
Namespace Common
    Public Class CCommonHorizontal
#Region "メンバー変数・プロパティ"
        Private myEnable As String = ""
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Private myDirection As String = ""
        Public Property Direction() As String
            Get
                Return Me.myDirection
            End Get
            Set(ByVal value As String)
                Me.myDirection = value
            End Set
        End Property
        Private myValue As String = ""
        Public Property Value() As String
            Get
                Return Me.myValue
            End Get
            Set(ByVal value As String)
                ' Inside this setter the name value means the parameter, not the property Value,
                ' because the parameter shadows it and VB names ignore case; the field is reached
                ' through Me.
                Me.myValue = value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        Public Function Copy() As CCommonHorizontal
            Dim objCopy As New CCommonHorizontal()
            With objCopy
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Enable, Direction, then Value are compared ordinally, and the first mismatch returns
        ''' False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal) _
                                            As [Boolean]
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.Direction.Equals(.Direction) = False Then
                    Return False
                End If
                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
