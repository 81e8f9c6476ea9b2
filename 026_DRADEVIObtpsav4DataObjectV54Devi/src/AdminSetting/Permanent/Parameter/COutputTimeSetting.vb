' Holds an hour and a minute as strings, with Copy making a separate instance and Equals comparing
' both strings in order.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 用紙受渡し時間設定項目の情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COutputTimeSetting
        ''' <summary>
        ''' Both are stored as text with no parsing or range check, so out-of-range values are kept
        ''' as given.
        ''' </summary>
        Private myHour As String        ' Hour
        Private myMinute As String      ' Minute

        ''' <summary>
        ''' Hourプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Hour() As String
            Get
                Return Me.myHour
            End Get
            Set(ByVal Value As String)
                Me.myHour = Value
            End Set
        End Property

        ''' <summary>
        ''' Minuteプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Minute() As String
            Get
                Return Me.myMinute
            End Get
            Set(ByVal Value As String)
                Me.myMinute = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both start as 0, so Equals never meets Nothing on a new instance.
            Me.Hour = "0"
            Me.Minute = "0"
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>情報クラスのコピーインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COutputTimeSetting
            Dim objOutputTimeSetting As New COutputTimeSetting

            With objOutputTimeSetting
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With

            Copy = objOutputTimeSetting
            ' Clearing the local variable does not affect the returned object, which the function
            ' result already references.
            objOutputTimeSetting = Nothing
        End Function

        ''' <summary>
        ''' 同一性チェックメソッド
        ''' </summary>
        ''' <returns>True:同一　False:相違</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COutputTimeSetting) As Boolean
            With objInfo
                ' Comparison is on the text, not the number: an hour of 0 and one of 00 are
                ' unequal. objInfo must not be Nothing, and the check stops at the first mismatch.
                If Not Me.Hour.Equals(.Hour) Then
                    Return False
                End If
                If Not Me.Minute.Equals(.Minute) Then
                    Return False
                End If
            End With
            Equals = True
        End Function

    End Class
End Namespace
