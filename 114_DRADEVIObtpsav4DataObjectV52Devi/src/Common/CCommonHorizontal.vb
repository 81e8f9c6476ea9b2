' Holds three text settings, Enable, Direction and Value, with a value copy and a field-by-field
' comparison; none of them is parsed or checked here.
Namespace Common
    Public Class CCommonHorizontal '<<共通>>(#26)

        Private myEnable As String
        Private myDirection As String
        Private myValue As String

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                ' Inside this setter the parameter named Value hides the property of the same
                ' name, so the line stores the incoming string and does not call the setter again.
                myValue = Value
            End Set
        End Property

        '**************************************************
        ' ＜バージョン＞　<<共通>>(#26)
        '**************************************************
        Public Sub New()
            ' All three start as empty strings, so a new instance copies and compares without
            ' meeting Nothing.
            myEnable = ""
            myDirection = ""
            myValue = ""
        End Sub

        '**************************************************
        ' 機能　：オブジェクトコピー
        '**************************************************
        Public Function Copy() As CCommonHorizontal

            ' Copying the string references gives an independent object because strings are
            ' immutable.
            Dim instance As New CCommonHorizontal

            With instance
                .Enable = Enable
                .Direction = Direction
                .Value = Value
            End With
            Copy = instance
        End Function

        '**************************************************
        ' 機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
            With objInfo
                ' Fields are compared ordinally in the order Enable, Direction, Value, and the
                ' first difference returns False, e.g. Direction "Left" against "left" fails.
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf Me.Direction.Equals(.Direction) = False Then
                    Return False
                ElseIf Me.Value.Equals(.Value) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
