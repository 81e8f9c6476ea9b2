' Holds a Direction and a Value as text, the same pair as CCommonHorizontal without its Enable
' field, with a value copy and a field-by-field comparison.
Namespace Common
    Public Class CCommonHorizontal2 '<<共通>>(#26)

        'プロパティ名：CCommonHorizontal2
        Private myDirection As String
        Private myValue As String

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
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
                ' The parameter named Value hides the property of the same name here, so the
                ' incoming string is stored without calling the setter again.
                myValue = Value
            End Set
        End Property

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Sub New()
            ' Both start empty so a new instance copies and compares without meeting Nothing.
            myDirection = ""
            myValue = ""
        End Sub

        '**************************************************
        ' 機能　：オブジェクトコピー
        '**************************************************
        Public Function Copy() As CCommonHorizontal2

            ' Copying the two string references gives an independent object because strings are
            ' immutable.
            Dim instance As New CCommonHorizontal2

            With instance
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
        Public Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
            With objInfo
                ' Direction is compared first, ordinally and case-sensitively; a mismatch there
                ' returns False without looking at Value.
                If Me.Direction.Equals(.Direction) = False Then
                    Return False
                ElseIf Me.Value.Equals(.Value) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
