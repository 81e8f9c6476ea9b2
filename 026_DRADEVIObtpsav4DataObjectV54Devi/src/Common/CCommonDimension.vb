' Stores an X and a Y value as strings, both starting as empty strings, and lets callers duplicate
' the pair with Copy or compare it field by field with Equals.
Namespace Common
    Public Class CCommonDimension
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
        ''' Builds the result through the public constructor and copies both strings, so a later
        ''' setter call on either object does not change the other.
        ''' </summary>
        Public Function Copy() As CCommonDimension
            Dim objCopy As New CCommonDimension()
            With objCopy
                .X = Me.X
                .Y = Me.Y
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Overloads rather than overrides Equals(Object), so only arguments typed CCommonDimension
        ''' reach this ordinal, case-sensitive check, while an Object-typed call compares
        ''' references.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonDimension) _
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
