' Wraps a fax line network setting and passes Copy and Equals down to it. The constructor creates
' the inner object, so both methods work on a fresh instance. If a caller assigns Nothing through
' NetworkSetting, both of them raise NullReferenceException.
Namespace AdminSetting.Permanent
Public Class CFaxLineSetting

    '------------------------------------------------------------------------------------------------
    'メソッド名     : CFaxLineSetting
    '機能/目的      : コンストラクタ
    '------------------------------------------------------------------------------------------------
    Public Sub New()
        ' Created here rather than on first access, because the property getter returns the field
        ' as it is, with no lazy creation.
        Me.myNetworkSetting = New CFaxLineNetworkSetting()
    End Sub

#Region "Private Variable"

    Private myNetworkSetting As CFaxLineNetworkSetting

#End Region

#Region "Public Properties"

    Public Property NetworkSetting() As CFaxLineNetworkSetting
        Get
            Return Me.myNetworkSetting
        End Get
        Set(ByVal Value As CFaxLineNetworkSetting)
            Me.myNetworkSetting = Value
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
    '戻り値         : CFaxLineSetting クローン
    '------------------------------------------------------------------------------------------------
    Public Function Copy() As CFaxLineSetting
        Dim _NewObj As CFaxLineSetting = New CFaxLineSetting()

        ' The clone receives a separate CFaxLineNetworkSetting built by that type's Copy, so
        ' changing the clone's signal detection mode leaves Me's unchanged.
        _NewObj.NetworkSetting = Me.NetworkSetting.Copy

        Return _NewObj
    End Function

    '------------------------------------------------------------------------------------------------
    'メソッド名     : Equals(CFaxLineSetting)
    '機能/目的      : 値の比較
    '               : 
    '引数　　　　　 : CFaxLineSetting 比較対象
    '               : 
    '戻り値         : True  等しい
    '                 false 等しくない
    '------------------------------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
        Dim _objInfo As CFaxLineSetting = objInfo

        ' The whole result rests on the inner comparison, which compares the signal detection mode
        ' text with case.
        If Not Me.NetworkSetting.Equals(_objInfo.NetworkSetting) Then Return False

        _objInfo = Nothing
        Return True
    End Function

#End Region

End Class
End Namespace
