' Defines the fax line settings as two classes: CFaxLineSetting owns one CFaxLineNetworkSetting,
' which holds the signal detection mode as a string. Both constructors set defaults, Number for
' the mode and a new network object for the owner. Because of this, Copy and Equals on the owner
' can delegate straight to the network object.
Namespace AdminSetting.Permanent
#Region " ネットワーク "
    Public Class CFaxLineNetworkSetting

#Region " フィールド "
        Private mySignalDetectionMode As String 'トーン/パルス信号検出方法
        '[トーン/パルス信号検出方法]
        Public Const SignalDetectionMode_Number As String = "Number" '数
        ''' <summary>
        ''' These are the two values the code names for the mode, but the setter does not restrict
        ''' SignalDetectionMode to them.
        ''' </summary>
        Public Const SignalDetectionMode_Time As String = "Time" '時間
#End Region

#Region " プロパティ "
        Public Property SignalDetectionMode() As String
            Get
                Return mySignalDetectionMode
            End Get
            Set(ByVal Value As String)
                mySignalDetectionMode = Value
            End Set
        End Property
#End Region

#Region " コンストラクタ "
        Public Sub New()
            MyBase.New()
            ' The default is set through the property, so a new instance reports Number until
            ' changed.
            Me.SignalDetectionMode = SignalDetectionMode_Number
        End Sub
#End Region

#Region " コピー "
        '機能：コピーする
        '引数：なし
        '戻値：コピー結果
        Public Function Copy() As CFaxLineNetworkSetting
            Dim tmp As New CFaxLineNetworkSetting

            With tmp
                .SignalDetectionMode = Me.SignalDetectionMode
            End With

            Copy = tmp
            tmp = Nothing

        End Function
#End Region

#Region " 同じ内容かを返す "
        '機能：同じ内容かを返す
        '引数：比較対象
        '戻値：True・・・同じ内容　False・・・異なる内容
        Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean

            With objInfo
                ' Ordinal, case-sensitive comparison; a mode set to Nothing on this side raises
                ' NullReferenceException.
                If Me.SignalDetectionMode.Equals(.SignalDetectionMode) = False Then Return False
            End With

            Equals = True

        End Function
#End Region
    End Class
#End Region
    ''' <summary>
    ''' ＦＡＸ－回線
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CFaxLineSetting
#Region " フィールド "
        ''' <summary>
        ''' No initializer here; the constructor creates the object so that Copy and Equals find it.
        ''' </summary>
        Private myNetworkSetting As CFaxLineNetworkSetting 'ネットワーク
#End Region
#Region " プロパティ "
        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return Me.myNetworkSetting
            End Get
            Set(ByVal Value As CFaxLineNetworkSetting)
                Me.myNetworkSetting = Value
            End Set
        End Property
#End Region
#Region " コンストラクタ "
        '機能：インスタンス作成時の初期処理
        '引数：なし
        '戻値：なし	
        '作成：2013/xx/xx
        '更新：
        Public Sub New()
            MyBase.New()
            Me.myNetworkSetting = New CFaxLineNetworkSetting

        End Sub
#End Region

#Region " コピー "
        Public Function Copy() As CFaxLineSetting
            Dim tmp As New CFaxLineSetting

            With tmp
                ' The network setting is duplicated through its Copy, which builds a new object,
                ' so editing the copy's mode leaves this instance unchanged.
                .NetworkSetting = Me.NetworkSetting.Copy

            End With

            Copy = tmp
            tmp = Nothing

        End Function
#End Region

#Region " 同じ内容かを返す "
        Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean

            With objInfo
                ' objInfo must not be Nothing; equality here reduces to the signal detection mode
                ' matching exactly.
                If Me.NetworkSetting.Equals(.NetworkSetting) = False Then Return False
            End With

            Equals = True

        End Function
#End Region
    End Class

End Namespace
