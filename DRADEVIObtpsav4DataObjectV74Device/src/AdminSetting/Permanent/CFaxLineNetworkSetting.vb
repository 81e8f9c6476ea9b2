' Holds one fax line option, the signal detection mode, as text. The constructor sets it to the
' Number constant. Copy builds a new instance, whose constructor default is then overwritten with
' Me's value, and Equals compares the text of the two modes.
Namespace AdminSetting.Permanent
Public Class CFaxLineNetworkSetting

    '------------------------------------------------------------------------------------------------
    'メソッド名     : CFaxLineNetworkSetting
    '機能/目的      : コンストラクタ
    '------------------------------------------------------------------------------------------------
    Public Sub New()
        ' Goes through the property, so a fresh object never holds Nothing and Equals can call
        ' methods on the mode.
        Me.SignalDetectionMode = SignalDetectionMode_Number
    End Sub

#Region "Consts"

    ''' <summary>
    ''' These are the two mode values defined here, but the property setter does not restrict the
    ''' text to them.
    ''' </summary>
    Public Const SignalDetectionMode_Number As String = "Number"
    Public Const SignalDetectionMode_Time As String = "Time"

#End Region

#Region "Member Variable"

    Private mySignalDetectionMode As String

#End Region

#Region "Public Properties"

    Public Property SignalDetectionMode() As String
        Get
            Return Me.mySignalDetectionMode
        End Get
        Set(ByVal Value As String)
            Me.mySignalDetectionMode = Value
        End Set
    End Property

#End Region


#Region "Public Function"
    '------------------------------------------------------------------------------------------------
    'メソッド名     : Copy()
    '機能/目的      : オブジェクトの複製を作成する。
    '               : 
    '引数　　　　　 : なし
    '               : 
    '戻り値         : CFaxLineNetworkSetting クローン
    '------------------------------------------------------------------------------------------------
    Public Function Copy() As CFaxLineNetworkSetting
        Dim _NewObj As CFaxLineNetworkSetting = New CFaxLineNetworkSetting()

        _NewObj.SignalDetectionMode = Me.SignalDetectionMode

        Return _NewObj
    End Function

    '------------------------------------------------------------------------------------------------
    'メソッド名     : Equals(CFaxLineNetworkSetting)
    '機能/目的      : 値の比較
    '               : 
    '引数　　　　　 : CFaxLineNetworkSetting 比較対象
    '               : 
    '戻り値         : True  等しい
    '                 false 等しくない
    '------------------------------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
        Dim _objInfo As CFaxLineNetworkSetting = objInfo
        ' The comparison is ordinal and case-sensitive, so "Time" against "time" returns False.
        ' Neither objInfo nor Me's mode may be Nothing.
        If Not Me.SignalDetectionMode.Equals(_objInfo.SignalDetectionMode) Then Return False

        _objInfo = Nothing
        Return True
    End Function

#End Region

End Class
End Namespace
