' Keeps an X and a Y value as text, each empty until set, with Copy making an independent
' duplicate and Equals comparing the two values exactly.
Namespace Common
    Public Class CCommonResolution
#Region "メンバー変数・プロパティ"
        Private myX As String = ""
        Public Property X() As String
            Get
                Return Me.myX
            End Get
            Set(ByVal value As String)
                Me.myX = value
            End Set
        End Property
        Private myY As String = ""
        Public Property Y() As String
            Get
                Return Me.myY
            End Get
            Set(ByVal value As String)
                Me.myY = value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Since both fields are immutable strings, copying them through the setters is all that
        ''' independence requires.
        ''' </summary>
        Public Function Copy() As CCommonResolution
            Dim objCopy As New CCommonResolution()
            With objCopy
                .X = Me.X
                .Y = Me.Y
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' The check is case-sensitive, so "abc" and "ABC" differ. Y is read only when X already
        ''' matches, and the argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonResolution) _
                                            As [Boolean]
            With objInfo
                If Me.X.Equals(.X) = False Then
                    Return False
                End If
                If Me.Y.Equals(.Y) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
