' Holds fax line settings. CFaxLineNetworkSetting carries the signal detection mode as a string
' whose defined values are "Number" and "Time". CFaxLineSetting wraps one of those objects as its
' network setting. Each class copies and compares its own contents, and CFaxLineSetting does so by
' delegating to the inner object's Copy and Equals.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Network part of the line settings. Its only value is the mode string, which defaults to
    ''' "Number".
    ''' </summary>
    Public Class CFaxLineNetworkSetting
        ' ======================================================================================
        ' プロパティ定義
        ' ======================================================================================
        ''' <summary>
        ''' 信号検出方式
        ''' </summary>
        ''' <value></value>
        ''' <returns>文字列</returns>
        ''' <remarks></remarks>
        Public Property SignalDetectionMode() As String

        ''' <summary>
        ''' "Number"
        ''' </summary>
        Public Const SignalDetectionMode_Number As String = "Number"
        ''' <summary>
        ''' "Time"
        ''' </summary>
        Public Const SignalDetectionMode_Time As String = "Time"

        ' ======================================================================================
        '　コンストラクタ
        ' ======================================================================================
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The setter does not restrict the value, so any string, including other casings of
            ' the two constants, can be stored and is then compared as written.
            Me.SignalDetectionMode = SignalDetectionMode_Number
        End Sub

        ' ======================================================================================
        '　メソッド
        ' ======================================================================================

        ''' <summary>
        ''' コピー作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxLineNetworkSetting
            ' オブジェクト作成
            Dim cls As New CFaxLineNetworkSetting

            ' コピー
            cls.SignalDetectionMode = Me.SignalDetectionMode

            Return cls
        End Function

        ''' <summary>
        ''' 内容比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同じか：True／異なる：False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
            Dim ret As Boolean
            Dim _obj As CFaxLineNetworkSetting
            _obj = objInfo

            ' objInfo and both mode strings must be non-Nothing. The check is ordinal and
            ' case-sensitive, so "Time" against "time" returns False.
            If (Me.SignalDetectionMode.Equals(_obj.SignalDetectionMode) = False) Then
                ret = False
            Else
                _obj = Nothing
                ret = True
            End If

            Return ret
        End Function
    End Class
    ''' <summary>
    ''' Outer line setting that owns exactly one CFaxLineNetworkSetting.
    ''' </summary>
    Public Class CFaxLineSetting
        ' ======================================================================================
        ' プロパティ定義
        ' ======================================================================================
        ''' <summary>
        '''回線網
        ''' </summary>
        ''' <value></value>
        ''' <returns>クラス</returns>
        ''' <remarks>LS only at present. Because Netwok header components in argentina distributor is diff from C버전</remarks>
        Public Property NetworkSetting() As New CFaxLineNetworkSetting

        ' ======================================================================================
        '　コンストラクタ
        ' ======================================================================================
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Replaces the instance created by the property initializer, so a new object starts
            ' with mode "Number".
            Me.NetworkSetting = New CFaxLineNetworkSetting()
        End Sub

        ' ======================================================================================
        '　メソッド
        ' ======================================================================================

        ''' <summary>
        ''' コピー作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFaxLineSetting
            ' オブジェクト作成
            Dim cls As New CFaxLineSetting

            ' コピー
            cls.NetworkSetting = Me.NetworkSetting.Copy

            Return cls
        End Function

        ''' <summary>
        ''' 内容比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同じか：True／異なる：False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
            Dim ret As Boolean
            Dim _obj As CFaxLineSetting
            _obj = objInfo

            ' Delegates to CFaxLineNetworkSetting.Equals, so two line settings are equal exactly
            ' when their signal detection modes match.
            If (Me.NetworkSetting.Equals(_obj.NetworkSetting) = False) Then
                ret = False
            Else
                _obj = Nothing
                ret = True
            End If

            Return ret
        End Function
    End Class
End Namespace
