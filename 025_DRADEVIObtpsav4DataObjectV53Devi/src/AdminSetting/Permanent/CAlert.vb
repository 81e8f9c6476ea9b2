' Holds the notification settings as three strings plus a nested report-item object, and gives
' value-style copying and comparison over them. Copy builds a new instance field by field and
' hands the nested object to its own Copy. Equals walks the same four members in the same order
' and stops at the first difference, so any new member has to be added to both.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 機能/通知機能設定テーブルデータクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAlert

        ''' <summary>通知機能設定</summary>
        Private myEnable As String = "False"
        ''' <summary>レポート通知メールアドレス</summary>
        Private myReportAddress As String = ""
        ''' <summary>定期レポート通知時間</summary>
        Private myReportTime As String = ""
        ''' <summary>定期レポート通知項目</summary>
        Private myReportItem As New CReportItem()

        ''' <summary>通知機能設定</summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' The flag is stored and returned as text, defaulting to "False"; nothing here
                ' converts it to or from a Boolean.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>レポート通知メールアドレス</summary>
        Public Property ReportAddress() As String
            Get
                Return myReportAddress
            End Get
            Set(ByVal Value As String)
                myReportAddress = Value
            End Set
        End Property

        ''' <summary>定期レポート通知時間</summary>
        Public Property ReportTime() As String
            Get
                Return myReportTime
            End Get
            Set(ByVal Value As String)
                myReportTime = Value
            End Set
        End Property

        ''' <summary>定期レポート通知項目</summary>
        Public Property ReportItem() As CReportItem
            Get
                Return myReportItem
            End Get
            Set(ByVal Value As CReportItem)
                myReportItem = Value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクト複製
        ''' </summary>
        ''' <returns>複製されたオブジェクト参照を返却します。</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAlert

            Dim objRet As New CAlert

            With objRet
                .Enable = Enable
                .ReportAddress = ReportAddress
                .ReportTime = ReportTime
                ' The nested item list goes through its own Copy rather than sharing the reference
                ' with this instance; this line throws if ReportItem has been set to Nothing.
                .ReportItem = ReportItem.Copy()

            End With

            Return (objRet)

        End Function

        ''' <summary>
        ''' Overloads, not Overrides: code typed as Object, and collections that call Object.Equals,
        ''' still get reference equality. Strings use String.Equals, which is ordinal and
        ''' case-sensitive, so "false" differs from "False". A Nothing member on this side throws, a
        ''' Nothing member on objInfo's side gives False, and a Nothing objInfo throws at the first
        ''' member access.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAlert) As Boolean

            With objInfo
                If (Not (Enable.Equals(.Enable))) Then
                    Return (False)
                End If
                If (Not (ReportAddress.Equals(.ReportAddress))) Then
                    Return (False)
                End If
                If (Not (ReportTime.Equals(.ReportTime))) Then
                    Return (False)
                End If
                If (Not (ReportItem.Equals(.ReportItem))) Then
                    Return (False)
                End If
            End With

            Return (True)

        End Function
    End Class
End Namespace
