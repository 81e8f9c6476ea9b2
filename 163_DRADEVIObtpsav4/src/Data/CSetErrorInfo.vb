' Holds an ID and error code pair for a set-result, both starting as empty strings. It can copy
' itself and compare field by field.
Namespace Data
    ''' <summary>
    ''' SetResult結果コードを保持するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSetErrorInfo
        Private myID As String = String.Empty
        Private mySetErrorCode As String = String.Empty

        Public Const ErrorCode_Success As String = "Success"

        ''' <summary>エラー情報を特定するためのID</summary>
        Public Property ID() As String
            Get
                Return Me.myID
            End Get
            Set(ByVal value As String)
                Me.myID = value
            End Set
        End Property

        ''' <summary>エラーコード</summary>
        Public Property SetErrorCode() As String
            Get
                Return Me.mySetErrorCode
            End Get
            Set(ByVal value As String)
                Me.mySetErrorCode = value
            End Set
        End Property

        ''' <summary>
        ''' The copy gets the same two strings, and since strings are immutable the two objects stay
        ''' independent.
        ''' </summary>
        Public Function Copy() As CSetErrorInfo
            Dim newSetErrorInfo As New CSetErrorInfo
            With newSetErrorInfo
                .ID = Me.ID
                .SetErrorCode = Me.SetErrorCode
            End With
            Return newSetErrorInfo
        End Function

        ''' <summary>
        ''' Compares ID first, then the error code, using String.Equals. A Nothing argument throws
        ''' because its ID is read. Calls made through an Object reference use Object.Equals instead
        ''' of this method.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSetErrorInfo) As Boolean
            With objInfo
                If Me.ID.Equals(.ID) = False Then
                    Return False
                End If
                If Me.SetErrorCode.Equals(.SetErrorCode) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
