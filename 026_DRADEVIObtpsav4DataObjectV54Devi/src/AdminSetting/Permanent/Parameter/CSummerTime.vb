Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    ''' +[v3.0] 機能/Time Zone を設定する CSummerTime クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSummerTime


        ' サマータイムの設定
        Private myEnable As String
        ' サマータイム時間変更幅
        Private myValue As String
        ' サマータイム設定
        Private mySummerTimeSetting As CSummerTimeSetting

        ''' <summary>
        ''' +[v3.0]サマータイムの設定を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0]サマータイム時間変更幅を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0]サマータイム設定を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SummerTimeSetting() As CSummerTimeSetting
            Get
                Return mySummerTimeSetting
            End Get
            Set(ByVal Value As CSummerTimeSetting)
                mySummerTimeSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0]機能/Time Zone を設定する CSummerTime クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable holds Boolean text and Value starts empty. SummerTimeSetting is created
            ' because Copy and Equals call into it with no Nothing check.
            Me.myEnable = "False"
            Me.myValue = ""
            Me.mySummerTimeSetting = New CSummerTimeSetting
        End Sub

        ''' <summary>
        ''' +[v3.0]機能/Time Zone を設定する CSummerTime クラスを複製する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSummerTime

            Dim objInfo As New CSummerTime
            With objInfo
                .Enable = Me.Enable
                .Value = Me.Value
                ' The nested setting goes through its own Copy, so the start and end details are
                ' not shared with the source.
                .SummerTimeSetting = Me.SummerTimeSetting.Copy()
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' +[v3.0]自己の値と引数で与えた特定クラスの値が等値かを判定する
        ''' </summary>
        ''' <param name="objInfo">CSummerTime オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks>True:等しい False:等しくない</remarks>
        Public Function Equals(ByVal objInfo As CSummerTime) As Boolean

            ' objInfo must not be Nothing. Enable compares as case-sensitive text, so "False" and
            ' "false" differ.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Value.Equals(.Value) Then Return False
                If Not Me.SummerTimeSetting.Equals(.SummerTimeSetting) Then Return False
            End With
            Return True

        End Function

    End Class 'CSummerTime
End Namespace
