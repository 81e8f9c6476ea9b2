' Holds the permanent network fax settings as a report part and a setting part for XML
' serialization. Copy makes a new instance from each part's own Copy. Equals compares the report
' first and then the setting, stopping at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' NetworkFax設定情報です。
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> Public Class CNetworkFaxPermanentInf

#Region "Private Fields"

        ''' <summary>
        ''' Field initializers create both parts, so any instance made through the parameterless
        ''' constructor already has parts that are not Nothing. That includes an instance created by
        ''' XmlSerializer.
        ''' </summary>
        Private myReport As New CNetworkFaxReport
        Private myNetworkFaxSetting As New CNetworkFaxSetting

#End Region

#Region "Properties"

        ''' <summary>
        ''' レポート情報を取得/設定します。
        ''' </summary>
        ''' <value>レポート情報を設定します。</value>
        ''' <returns>設定されているレポート情報を返します。</returns>
        Public Property Report() As CNetworkFaxReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As CNetworkFaxReport)
                myReport = Value
            End Set
        End Property

        ''' <summary>
        ''' NetworkFax設定情報を取得/設定します。
        ''' </summary>
        ''' <value>NetworkFax設定情報を設定します。</value>
        ''' <returns>設定されているNetworkFax設定情報を返します。</returns>
        Public Property NetworkFaxSetting() As CNetworkFaxSetting
            Get
                Return myNetworkFaxSetting
            End Get
            Set(ByVal Value As CNetworkFaxSetting)
                myNetworkFaxSetting = Value
            End Set
        End Property

#End Region

#Region "Constructors"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Functions and Subroutines"

        ''' <summary>
        ''' Returns a new object. How deeply Report and NetworkFaxSetting are duplicated depends on
        ''' their own Copy methods.
        ''' </summary>
        Public Function Copy() As CNetworkFaxPermanentInf
            Dim objInfo As New CNetworkFaxPermanentInf
            With objInfo
                ' The copied parts replace the ones that the new instance's field initializers
                ' created.
                .Report = Me.Report.Copy
                .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, or the first member access inside With throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetworkFaxPermanentInf) As Boolean
            With objInfo
                If Not Me.Report.Equals(.Report) Then Return False
                If Not Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
