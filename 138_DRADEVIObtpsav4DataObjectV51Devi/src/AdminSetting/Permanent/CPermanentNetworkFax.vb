' Holds the server-fax section of the permanent admin settings as two parameter objects, a report
' setting and a fax setting. Each is created inline, so a new instance is complete. Copy and
' Equals delegate to those objects' own Copy and Equals, and Equals checks the report first and
' stops at the first difference.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
  ''' <summary>ServerFaX情報クラス</summary>
  Public Class CPermanentNetworkFax

#Region "Constructors"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
      'なにもしない(プロパティにてインスタンス生成してる為)
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' インスタンスをコピーする関数
    ''' </summary>
    ''' <returns>コピーした象</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPermanentNetworkFax
      Dim objCopy As New CPermanentNetworkFax
      With objCopy
        ' If either slot was set to Nothing on the source, this throws NullReferenceException.
        .NetworkFaxReport = Me.NetworkFaxReport.Copy
        .NetworkFaxSetting = Me.NetworkFaxSetting.Copy
      End With
      Return objCopy
    End Function

    ''' <summary>
    ''' パラメータを比較する関数
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>比較結果（True：同値、False：非同値）</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
      ' objInfo must not be Nothing. Neither slot on this instance may be Nothing either, since
      ' each test calls Equals on this instance's member.
      With objInfo
        If Me.NetworkFaxReport.Equals(.NetworkFaxReport) = False Then
          Return False
        ElseIf Me.NetworkFaxSetting.Equals(.NetworkFaxSetting) = False Then
          Return False
        End If
      End With
      Return True
    End Function

#End Region

#Region "Fields"
    Private myNetworkFaxReport As New CNetworkFaxReport
    Private myNetworkFaxSetting As New CNetworkFaxSetting
#End Region

#Region "Property"

    ''' <summary>レポート設定のプロパティ</summary>
    Public Property NetworkFaxReport() As CNetworkFaxReport
      Get
        Return myNetworkFaxReport
      End Get
      Set(ByVal value As CNetworkFaxReport)
        myNetworkFaxReport = value
      End Set
    End Property

    ''' <summary>ServerFax設定のプロパティ</summary>
    Public Property NetworkFaxSetting() As CNetworkFaxSetting
      Get
        Return myNetworkFaxSetting
      End Get
      Set(ByVal value As CNetworkFaxSetting)
        myNetworkFaxSetting = value
      End Set
    End Property

#End Region

  End Class

End Namespace
