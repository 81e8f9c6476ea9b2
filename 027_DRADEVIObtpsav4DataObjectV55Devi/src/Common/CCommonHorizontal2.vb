' Holds a direction and a value as strings, without an enable field, and supports Copy and
' exact-match Equals over those two.
Namespace Common
    Public Class CCommonHorizontal2
#Region "メンバー変数・プロパティ"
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
                ' The parameter named value shadows the property Value here, since VB names ignore
                ' case; the assignment goes to the field through Me.
                Me.myValue = value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        Public Function Copy() As CCommonHorizontal2
            Dim objCopy As New CCommonHorizontal2()
            With objCopy
                .Direction = Me.Direction
                .Value = Me.Value
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Direction is checked first, and a case difference alone, such as "A" against "a",
        ''' returns False before Value is read.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal2) _
                                            As [Boolean]
            With objInfo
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
