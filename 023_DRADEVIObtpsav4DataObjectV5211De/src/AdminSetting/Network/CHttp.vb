' Groups the HTTP server settings into one XML-serializable object: an enable string, a port list
' and the WebDAV server settings. Copy and Equals pass the two nested objects to their own Copy
' and Equals, so the class itself handles only the enable text.
Namespace AdminSetting.Network
''' <summary>
''' HTTP設定オブジェクトクラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Network")> _
Public Class CHttp

    ''' <summary>
    ''' HTTPサーバが利用可能
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnable As String = "False"
    ''' <summary>
    ''' Defaults to "False". Unlike several sibling classes, this one offers no Boolean view of the
    ''' text.
    ''' </summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    ''' <summary>
    ''' ポートリスト
    ''' </summary>
    ''' <remarks></remarks>
    Private myPortList As New Parameter.CPortList
    Public Property PortList() As Parameter.CPortList
        Get
            Return Me.myPortList
        End Get
        Set(ByVal value As Parameter.CPortList)
            Me.myPortList = value
        End Set
    End Property

    ''' <summary>
    ''' WebDavサーバ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private myWebDavServerSetting As New Parameter.CWebDavServerSetting
    Public Property WebDavServerSetting() As Parameter.CWebDavServerSetting
        Get
            Return Me.myWebDavServerSetting
        End Get
        Set(ByVal value As Parameter.CWebDavServerSetting)
            Me.myWebDavServerSetting = value
        End Set
    End Property

    ''' <summary>
    ''' Copyメソッド
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CHttp
        ' Both nested objects are replaced by their own Copy results instead of sharing the
        ' original references.
        Dim newObj As New CHttp
        With newObj
            .Enable = Me.Enable
            .PortList = Me.PortList.Copy
            .WebDavServerSetting = Me.WebDavServerSetting.Copy
        End With
        Return newObj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CHttp) As Boolean
        ' Stops at the first difference, in declaration order. A Nothing argument, or a Nothing
        ' PortList or WebDavServerSetting on this side, throws NullReferenceException.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then
                Return False
            ElseIf Not Me.PortList.Equals(.PortList) Then
                Return False
            ElseIf Not Me.WebDavServerSetting.Equals(.WebDavServerSetting) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

End Class
End Namespace
