' Holds the network-fax report and setting parameters as one unit. It duplicates them through each
' part's own Copy and compares two instances part by part.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent

  ''' <summary>
  ''' このクラスは恒久化対象である「ネットワークFAX関連」のパラメータクラスです。
  ''' </summary>
  Public Class CPermanentNetworkFax

    ''' <summary>
    ''' Both parts start as new instances, so a fresh object has both unless a setter later assigns
    ''' Nothing.
    ''' </summary>
    Private myNetworkFaxReport As New Parameter.CNetworkFaxReport
    Private myNetworkFaxSetting As New Parameter.CNetworkFaxSetting


    Public Property NetworkFaxReport() As Parameter.CNetworkFaxReport
      Get
        Return myNetworkFaxReport
      End Get
      Set(ByVal value As Parameter.CNetworkFaxReport)
        myNetworkFaxReport = value
      End Set
    End Property

    Public Property NetworkFaxSetting() As Parameter.CNetworkFaxSetting
      Get
        Return myNetworkFaxSetting
      End Get
      Set(ByVal value As Parameter.CNetworkFaxSetting)
        myNetworkFaxSetting = value
      End Set
    End Property


    Public Function Copy() As CPermanentNetworkFax
      Dim tmp As New CPermanentNetworkFax
      With tmp
        .NetworkFaxReport = NetworkFaxReport.Copy
        .NetworkFaxSetting = NetworkFaxSetting.Copy
      End With
      Return tmp
    End Function


    ''' <summary>
    ''' This overloads Object.Equals without overriding it, so collections and hashing still use
    ''' reference equality. It stops at the first differing part, and objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CPermanentNetworkFax) As Boolean
      With objInfo
        If (Not NetworkFaxReport.Equals(.NetworkFaxReport)) Then Return False
        If (Not NetworkFaxSetting.Equals(.NetworkFaxSetting)) Then Return False
      End With
      Return True
    End Function

  End Class

End Namespace
