Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' システムオートリセット設定情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSystemAutoReset

        ''' <summary>
        ''' Defaults are Enable "False", with the mode and time empty. All three are stored as text
        ''' with no validation.
        ''' </summary>
        Private myEnable As String = CStr(False) '使用設定
        Private myDefault As String = "" '初期モード
        Private myTime As String = "" '実行時間


        ''' <summary>
        ''' 使用有無
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' Assigning to the property name sets the value the getter returns.
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' 初期モード
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DefaultInfo() As String
            Get
                DefaultInfo = myDefault
            End Get
            Set(ByVal Value As String)
                myDefault = Value
            End Set
        End Property

        ''' <summary>
        ''' 実行時間
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Time() As String
            Get
                ' Unlike CTimeValue, Time is neither parsed nor range-checked.
                Time = myTime
            End Get
            Set(ByVal Value As String)
                myTime = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピーを生成します。
        ''' </summary>
        ''' <returns>生成されたコピーを返します。</returns>
        ''' <remarks>
        ''' Create:2009/10/12
        ''' </remarks>
        Public Function Copy() As CSystemAutoReset

            ' All fields are immutable strings, so copying them yields an independent object.
            Dim objNew As New CSystemAutoReset

            With objNew
                .Enable = Me.Enable
                .DefaultInfo = Me.DefaultInfo
                .Time = Me.Time
            End With

            Return objNew

        End Function

        ''' <summary>
        ''' 同一性を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクトを指定します。</param>
        ''' <returns>同一であればTrueを返します。</returns>
        ''' <remarks>
        ''' Create:2009/10/12
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CSystemAutoReset) As Boolean

            ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, so
            ' "False" and "false" differ.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.DefaultInfo.Equals(.DefaultInfo) = False Then Return False
                If Me.Time.Equals(.Time) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
