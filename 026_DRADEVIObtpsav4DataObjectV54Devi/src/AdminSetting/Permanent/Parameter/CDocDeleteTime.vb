' Holds a time choice and a free value as two strings, with a field-by-field copy and comparison.
Namespace AdminSetting.Permanent.Parameter
    Public Class CDocDeleteTime
        ''' <summary>
        ''' Time is plain text; this class does not parse it as a clock value.
        ''' </summary>
        Private myTime As String
        Private myAnyValue As String

        '== プロパティ
        Public Property Time() As String
            Set(ByVal Value As String)
                myTime = Value
            End Set
            Get
                Return myTime
            End Get
        End Property

        Public Property AnyValue() As String
            Set(ByVal Value As String)
                myAnyValue = Value
            End Set
            Get
                Return myAnyValue
            End Get
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            ' Both fields start empty, so Equals never meets Nothing on a fresh object.
            myTime = ""
            myAnyValue = ""
        End Sub

        ''' <summary>
        ''' 自身の複製を作成する
        ''' </summary>
        Public Function Copy() As CDocDeleteTime
            ' The copy is a separate object holding the same two strings.
            Dim objNew As New CDocDeleteTime

            With objNew
                .Time = Me.Time
                .AnyValue = Me.AnyValue
            End With

            Return objNew

        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>一致時 True</returns>
        Public Overloads Function Equals(ByVal objInfo As CDocDeleteTime) As Boolean
            With objInfo
                ' Time is checked before AnyValue, each with ordinal, case-sensitive matching. A
                ' null objInfo throws NullReferenceException.
                If Not Me.Time.Equals(.Time) Then
                    Return False
                End If
                If Not Me.AnyValue.Equals(.AnyValue) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
