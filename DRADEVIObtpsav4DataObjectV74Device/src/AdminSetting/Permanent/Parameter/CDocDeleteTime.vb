Option Explicit On

Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    '''    文書削除時刻クラス
    ''' </summary>
    Public Class CDocDeleteTime

#Region " 宣言 "
        ''' <summary>設定値</summary>
        Private myTime As String = ""        'ADD 2012,01,07
        ''' <summary>
        ''' Empty by default, with no format check on the time text.
        ''' </summary>
        Public Property Time() As String
            Get
                Return myTime
            End Get
            Set(ByVal value As String)
                myTime = value
            End Set
        End Property

        ''' <summary>AnyValue</summary>
        Private myAnyValue As String = ""         'ADD 2012,01,07
        Public Property AnyValue() As String
            Get
                Return myAnyValue
            End Get
            Set(ByVal value As String)
                myAnyValue = value
            End Set
        End Property
#End Region

#Region " コンストラクタとデストラクタ "

        ''' <summary>
        '''     初期化
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region " メソッド "

        ''' <summary>
        '''     このオブジェクトの内容を別のオブジェクトにコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CDocDeleteTime

            Dim objInfo As New CDocDeleteTime

            With objInfo
                .Time = Time         'ADD 2012,01,07
                .AnyValue = AnyValue
            End With

            Return objInfo
        End Function

        ''' <summary>
        '''     プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CDocDeleteTime) As Boolean

            ' objInfo must not be Nothing. AnyValue is compared whatever Time holds, and both
            ' comparisons are ordinal and case-sensitive.
            With objInfo
                If Me.Time.Equals(.Time) = False Then
                    Return False
                End If
                If Me.AnyValue.Equals(.AnyValue) = False Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

    End Class

End Namespace
