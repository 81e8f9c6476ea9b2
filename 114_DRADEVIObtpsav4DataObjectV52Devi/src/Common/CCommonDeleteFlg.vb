' Holds two text settings, DeleteAll and DeleteNo, with a value copy and a field-by-field
' comparison; neither is parsed or checked here.
Namespace Common
    Public Class CCommonDeleteFlg

        Private myDeleteAll As String
        Private myDeleteNo As String

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Property DeleteAll() As String
            Get
                Return myDeleteAll
            End Get
            Set(ByVal Value As String)
                myDeleteAll = Value
            End Set
        End Property

        Public Property DeleteNo() As String
            Get
                Return myDeleteNo
            End Get
            Set(ByVal Value As String)
                myDeleteNo = Value
            End Set
        End Property

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Sub New()
            ' Both begin as empty strings so that Copy and Equals meet strings on a new instance.
            myDeleteAll = ""
            myDeleteNo = ""
        End Sub

        '**************************************************
        ' 機能　：オブジェクトコピー
        '**************************************************
        Public Function Copy() As CCommonDeleteFlg
            ' Copying the string references gives an independent object because strings cannot
            ' change in place.
            Dim instance As New CCommonDeleteFlg

            With instance
                .DeleteAll = DeleteAll
                .DeleteNo = DeleteNo
            End With
            Copy = instance
        End Function

        '**************************************************
        ' 機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Function Equals(ByVal objInfo As CCommonDeleteFlg) As Boolean
            With objInfo
                ' DeleteAll is compared first, ordinally and case-sensitively; a difference there
                ' returns False before DeleteNo is read, e.g. "1" against "01" fails.
                If Me.DeleteAll.Equals(.DeleteAll) = False Then
                    Return False
                ElseIf Me.DeleteNo.Equals(.DeleteNo) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
