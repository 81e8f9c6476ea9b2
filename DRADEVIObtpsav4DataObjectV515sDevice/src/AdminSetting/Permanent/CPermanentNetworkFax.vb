' Holds the permanent network fax settings as a report parameter object and a setting parameter
' object. The constructor creates both, so a new instance never starts with Nothing members. Copy
' builds a new instance from each part's own Copy. Equals compares the report part first and then
' the setting part, returning False at the first difference. Both methods assume no part was set
' to Nothing through a setter.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' ネットワークFax情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPermanentNetworkFax

#Region "変数"
        ''' <summary>
        ''' Setting part below and this report part are replaced as a whole by their setters and by
        ''' Copy, never changed here.
        ''' </summary>
        Private myNetworkFaxReport As Permanent.Parameter.CNetworkFaxReport
        Private myNetworkFaxSetting As Permanent.Parameter.CNetworkFaxSetting
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' NetworkFaxReportを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NetworkFaxReport() As Permanent.Parameter.CNetworkFaxReport
            Get
                Return myNetworkFaxReport
            End Get
            Set(ByVal Value As Permanent.Parameter.CNetworkFaxReport)
                myNetworkFaxReport = Value
            End Set
        End Property
        ''' <summary>
        ''' NetworkFaxSettingを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NetworkFaxSetting() As Permanent.Parameter.CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal Value As Permanent.Parameter.CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
        End Property
#End Region

#Region "パブリックメソッド(コンストラクタ)"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            myNetworkFaxReport = New Permanent.Parameter.CNetworkFaxReport()
            myNetworkFaxSetting = New Permanent.Parameter.CNetworkFaxSetting()
        End Sub

#End Region

#Region "パブリックメソッド(その他)"
        ''' <summary>
        ''' ネットワークFaxクラスの値をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentNetworkFax
            ' The fresh parts made by this constructor call are immediately replaced by copies of
            ' this instance's parts.
            Dim myObject As New CPermanentNetworkFax()
            With myObject
                .NetworkFaxReport = Me.NetworkFaxReport.Copy()
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy()
            End With
            Return myObject
        End Function

        ''' <summary>
        ''' このオブジェクトと指定されたオブジェクトの値を比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>EqualならTrue</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
            ' objInfo must not be Nothing, since its members are read inside the With block. A
            ' report mismatch returns before the setting part is compared.
            With objInfo
                If Me.NetworkFaxReport.Equals(.NetworkFaxReport) = False Then Return False
                If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then Return False
                Return True
            End With
        End Function
#End Region

    End Class

End Namespace
