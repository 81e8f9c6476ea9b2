' Wraps the paper-feed tray settings collection so it can be copied and compared as one object.
' Copy and Equals pass the work to the collection's own Copy and Equals.
Option Strict On
Namespace AdminSetting.Permanent
''' <summary>
''' 給紙トレイ情報
''' </summary>
<Serializable()> Public Class CPaperFeedTray

    ''' <summary>給紙トレイリスト</summary>
    Private myTraySettingList As New Parameter.CTraySettingCollection
    ''' <summary>
    ''' 給紙トレイリストを取得／設定します．
    ''' </summary>
    ''' <value>給紙トレイリスト</value>
    ''' <returns>給紙トレイリスト</returns>
    Public Property TraySettingList() As Parameter.CTraySettingCollection
        Get
            Return Me.myTraySettingList
        End Get
        Set(ByVal Value As Parameter.CTraySettingCollection)
            Me.myTraySettingList = Value
        End Set
    End Property

    ''' <summary>
    ''' オブジェクトのコピーを返します．
    ''' </summary>
    ''' <returns><see cref="CPaperFeedTray">コピーである給紙トレイ情報情報</see></returns>
    Public Function Copy() As CPaperFeedTray
        Dim objInfo As New CPaperFeedTray
        With objInfo
            ' Uses the collection's Copy instead of sharing this reference. A list that is Nothing
            ' throws here.
            .TraySettingList = Me.TraySettingList.Copy
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' オブジェクトが等しいかを返します．
    ''' </summary>
    ''' <param name="objInfo">比較対象の<see cref="CPaperFeedTray">給紙トレイ情報</see>情報</param>
    ''' <returns>オブジェクトが等しければ True</returns>
    Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
        ' objInfo must not be Nothing. The result depends only on the tray list's own Equals.
        Dim objTmp As CPaperFeedTray = objInfo

        If (Me.TraySettingList.Equals(objTmp.TraySettingList) = False) Then Return False
        objTmp = Nothing
        Return True
    End Function
End Class
End Namespace
