' Holds an X and a Y value as text, with a value copy and a field-by-field comparison; the numbers
' are never parsed here.
Namespace Common
    Public Class CCommonDimension '<<共通>>(#26)

        Private myX As String
        Private myY As String

        '**************************************************
        ' ＜バージョン＞　<<共通>>(#26)
        '**************************************************
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property

        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property

        '**************************************************
        ' ＜バージョン＞　<<共通>>(#26)
        '**************************************************
        Public Sub New()
            ' Both start as empty strings, so a new instance copies and compares without meeting
            ' Nothing.
            myX = ""
            myY = ""
        End Sub

        '**************************************************
        ' 機能　：オブジェクトコピー
        '**************************************************
        Public Function Copy() As CCommonDimension

            ' Copying the two string references gives an independent object because strings are
            ' immutable.
            Dim instance As New CCommonDimension

            With instance
                .X = X
                .Y = Y
            End With
            Copy = instance
        End Function

        '**************************************************
        ' 機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Function Equals(ByVal objInfo As CCommonDimension) As Boolean
            With objInfo
                ' The comparison is textual, so X "210" against "210.0" returns False though the
                ' numbers match; X is checked before Y.
                If Me.X.Equals(.X) = False Then
                    Return False
                ElseIf Me.Y.Equals(.Y) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
