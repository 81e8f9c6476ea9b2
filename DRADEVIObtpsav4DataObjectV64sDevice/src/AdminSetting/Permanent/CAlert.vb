' Keeps the notification settings, namely an enable flag, a report address and a report time as
' strings plus a nested CReportItem, and gives them value semantics. Copy builds a new instance
' through the public setters and takes the nested item from CReportItem.Copy. Equals walks the
' same four members in the same order and returns False at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
''' <summary>
''' 全般設定の通知機能に関する情報
''' </summary>
''' <remarks></remarks>
Public Class CAlert

    ''' <summary>
    ''' 通知機能
    ''' </summary>
    ''' <value>On|Off</value>
    ''' <returns>On|Off</returns>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Get
            ' The value is kept and compared as text, with no Boolean conversion, and the field
            ' starts as the string "False".
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    ''' <summary>
    ''' 機器通知アドレス
    ''' </summary>
    ''' <value>メールアドレス</value>
    ''' <returns>メールアドレス</returns>
    ''' <remarks></remarks>
    Public Property ReportAddress() As String
        Get
            Return Me.myReportAddress
        End Get
        Set(ByVal value As String)
            Me.myReportAddress = value
        End Set
    End Property

    ''' <summary>
    ''' 定期発行設定
    ''' </summary>
    ''' <value>時間</value>
    ''' <returns>時間</returns>
    ''' <remarks></remarks>
    Public Property ReportTime() As String
        Get
            Return Me.myReportTime
        End Get
        Set(ByVal value As String)
            Me.myReportTime = value
        End Set
    End Property

    ''' <summary>
    ''' 機器通知項目
    ''' </summary>
    ''' <value>項目</value>
    ''' <returns>項目</returns>
    ''' <remarks></remarks>
    Public Property ReportItem() As Parameter.CReportItem
        Get
            ' ReportItem starts as a new CReportItem, so Copy and Equals can call into it until a
            ' caller assigns Nothing through this setter.
            Return Me.myReportItem
        End Get
        Set(ByVal value As Parameter.CReportItem)
            Me.myReportItem = value
        End Set
    End Property

    ''' <summary>
    ''' 通知機能
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnable As String = "False"

    ''' <summary>
    ''' 機器通知アドレス
    ''' </summary>
    ''' <remarks></remarks>
    Private myReportAddress As String = ""

    ''' <summary>
    ''' 定期発行設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myReportTime As String = ""

    ''' <summary>
    ''' 機器通知項目
    ''' </summary>
    ''' <remarks></remarks>
    Private myReportItem As Parameter.CReportItem = New Parameter.CReportItem

    ''' <summary>
    ''' 項目をコピーする
    ''' </summary>
    ''' <returns>コピーしたCAlert</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAlert
        Dim newObj As CAlert = New CAlert

        With newObj
            .Enable = Me.Enable
            .ReportAddress = Me.ReportAddress
            .ReportTime = Me.ReportTime
            ' The copy holds whatever CReportItem.Copy returns, not this instance's reference.
            .ReportItem = Me.ReportItem.Copy
        End With

        Return newObj
    End Function

    ''' <summary>
    ''' CAlertの情報を比較する
    ''' </summary>
    ''' <param name="objInfo">比較するCAlert</param>
    ''' <returns>同じ場合True、異なる場合False</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CAlert) As Boolean
        ' objInfo must not be Nothing, because every member access in this With block reads from
        ' it. This is a typed overload, not an override of Object.Equals, so it is chosen only
        ' when the argument is statically a CAlert.
        With objInfo

            ' String.Equals is ordinal and case-sensitive, so "On" and "on" differ. Me.Enable must
            ' be set, while a Nothing on objInfo's side simply gives False.
            If Me.Enable.Equals(.Enable) = False Then
                Return False
            End If

            If Me.ReportAddress.Equals(.ReportAddress) = False Then
                Return False
            End If

            If Me.ReportTime.Equals(.ReportTime) = False Then
                Return False
            End If

            If Me.ReportItem.Equals(.ReportItem) = False Then
                Return False
            End If

        End With

        Return True
    End Function

End Class

End Namespace
