' Holds a Start and a Length, both kept as text and never parsed here, with a value copy and a
' field-by-field comparison.
Namespace Common
    Public Class CCommonOffsetRange '<<共通>>(#26)

        Private myStart As String
        Private myLength As String

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Property Start() As String
            Get
                Return myStart
            End Get
            Set(ByVal Value As String)
                myStart = Value
            End Set
        End Property

        Public Property Length() As String
            Get
                Return myLength
            End Get
            Set(ByVal Value As String)
                myLength = Value
            End Set
        End Property

        '**************************************************
        ' ＜Version＞　<<共通>>(#26)
        '**************************************************
        Public Sub New()
            ' Both start as empty strings, so a new range copies and compares without meeting
            ' Nothing.
            myStart = ""
            myLength = ""
        End Sub

        '**************************************************
        ' 機能　：オブジェクトコピー
        '**************************************************
        Public Function Copy() As CCommonOffsetRange
            ' Copying the two string references is enough for an independent copy, as strings are
            ' immutable.
            Dim instance As New CCommonOffsetRange
            With instance
                .Start = Start
                .Length = Length
            End With
            Copy = instance
        End Function

        '**************************************************
        ' 機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Function Equals(ByVal objInfo As CCommonOffsetRange) As Boolean
            With objInfo
                ' Comparison is textual: Start "10" against "010" returns False even though the
                ' numbers match, and Length is checked only when Start agrees.
                If Me.Start.Equals(.Start) = False Then
                    Return False
                ElseIf Me.Length.Equals(.Length) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
