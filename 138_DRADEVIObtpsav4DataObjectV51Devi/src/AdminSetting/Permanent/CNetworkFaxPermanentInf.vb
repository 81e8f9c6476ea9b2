' Keeps the permanent network fax data as two parts, a report and a network fax setting, each
' created by a field initializer so both properties start non-Nothing. Copy builds a new instance
' and fills each part from that part's own Copy. Equals compares the report first and then the
' setting, returning False at the first difference. A Nothing argument to Equals throws when its
' parts are read.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' NetworkFax永続情報情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CNetworkFaxPermanentInf
        ' レポートデータ
        Private myReport As New CNetworkFaxReport
        ' ネットワークファックスリモート集信情報
        Private myNetworkFaxSetting As New CNetworkFaxSetting

        ''' <summary>
        ''' レポートデータ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Report() As CNetworkFaxReport
            Get
                Return myReport
            End Get
            Set(ByVal value As CNetworkFaxReport)
                myReport = value
            End Set
        End Property

        ''' <summary>
        ''' ネットワークファックスリモート集信情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal value As CNetworkFaxSetting)
                myNetworkFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CNetworkFaxPermanentInf
            Dim objInfo As New CNetworkFaxPermanentInf
            With objInfo
                ' Both parts go through their own Copy instead of being assigned by reference.
                .Report = Me.Report.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy


            End With
            Copy = objInfo

            objInfo = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
            With objInfo
                ' If the reports differ, the network fax settings are never compared.
                If Not Me.Report.Equals(.Report) Then Return False
                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then Return False


            End With
            objInfo = Nothing

            ' True is reached only when both part comparisons succeeded.
            Equals = True
        End Function

    End Class
End Namespace
