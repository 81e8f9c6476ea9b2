' Groups the network fax report settings and the network fax settings into one serializable
' permanent setting. Both members start as new objects. Copy rebuilds the pair through each
' member's own Copy. Equals compares Report first, then NetworkFaxSetting, and returns False at
' the first difference.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
        Public Class CNetworkFaxPermanentInf

#Region "プロパティ"

        ''' <summary>
        ''' Created with New so Report can be used without an assignment. Copy and Equals both read
        ''' it without a null check, so assigning Nothing makes them throw.
        ''' </summary>
        Private myReport As New Parameter.CNetworkFaxReport
#Region "Report"
        ''' <summary>
        ''' FAXサーバーのレポート設定
        ''' </summary>
        ''' <value>FAXサーバーのレポート設定[CNetworkFaxReport]</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Report() As Parameter.CNetworkFaxReport
            Set(ByVal value As Parameter.CNetworkFaxReport)
                Me.myReport = value
            End Set
            Get
                Return Me.myReport
            End Get
        End Property

        ''' <summary>
        ''' FAXサーバ設定
        ''' </summary>
        ''' <value>FAXサーバ設定[CNetworkFaxSetting]</value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myNetworkFaxSetting As New Parameter.CNetworkFaxSetting
        Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
            Get
                Return Me.myNetworkFaxSetting
            End Get
            Set(ByVal value As Parameter.CNetworkFaxSetting)
                Me.myNetworkFaxSetting = value
            End Set
        End Property
#End Region

#End Region

#Region "コンストラクタ"


#Region "New()"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>

        Sub New()
        End Sub
#End Region
#End Region

#Region "public function"

#Region "Copy"
        ''' <summary>
        ''' 情報をコピーします
        ''' </summary>
        ''' <returns>FAXサーバーのレポート設定，FAXサーバ設定[CNetworkFaxPermanentInf]</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNetworkFaxPermanentInf

            Dim objInfo_new As New CNetworkFaxPermanentInf

            With objInfo_new
                ' Each member is replaced with the result of its own Copy rather than with this
                ' object's reference.
                .Report = Me.Report.Copy

                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With

            Return objInfo_new
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' FAXサーバーのレポート設定, FAXサーバ設定の値を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致/False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean

            With objInfo
                ' If objInfo is Nothing, reading .Report throws NullReferenceException.
                ' NetworkFaxSetting is compared only when the reports are equal.
                If Me.Report.Equals(.Report) = False Then
                    Return False
                End If

                If Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
                    Return False
                End If
            End With

            ' True only when both nested comparisons succeeded.
            Return True
        End Function
#End Region

#End Region

    End Class
End Namespace
