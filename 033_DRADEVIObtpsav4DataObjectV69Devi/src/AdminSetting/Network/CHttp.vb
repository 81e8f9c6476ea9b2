' Holds HTTP server settings for XmlSerializer under the type name Http: an enable string plus
' nested port list and WebDAV server objects. Copy rebuilds an instance by assigning Enable and
' taking each nested object through its own Copy. Equals checks Enable, then PortList, then
' WebDavServerSetting, and returns False at the first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Httpクラス
    ''' </summary>
    <XmlType("Http")> _
    Public Class CHttp
        ''' <summary>
        ''' Enable defaults to the text "False", and this class offers no Boolean view of it.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' The nested objects exist from construction, so Copy and Equals need no null checks.
        ''' Assigning Nothing to either makes both methods throw.
        ''' </summary>
        Private myPortList As New CPortList
        Private myWebDavServerSetting As New CWebDavServerSetting


        ''' <summary>
        ''' HTTPサーバーを利用するか
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property


        ''' <summary>
        ''' ポートリスト項目
        ''' </summary>
        Public Property PortList() As CPortList
            Get
                Return Me.myPortList
            End Get
            Set(ByVal value As CPortList)
                Me.myPortList = value
            End Set
        End Property


        ''' <summary>
        ''' WebDAVサーバー設定
        ''' </summary>
        Public Property WebDavServerSetting() As CWebDavServerSetting
            Get
                Return Me.myWebDavServerSetting
            End Get
            Set(ByVal value As CWebDavServerSetting)
                Me.myWebDavServerSetting = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' データコピー.
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        Public Function Copy() As CHttp
            Dim mySample As New CHttp
            With mySample
                .Enable = Me.Enable
                ' Each nested object is copied through its own Copy instead of taking Me's
                ' reference.
                .PortList = Me.PortList.Copy()
                .WebDavServerSetting = Me.WebDavServerSetting.Copy()
            End With
            Return mySample
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">比較するデータクラス</param>
        ''' <returns>True:等しい False:等しくない</returns>
        Public Overloads Function Equals(ByVal objInfo As CHttp) As Boolean
            ' objInfo and Me.Enable must not be Nothing. As an Overloads method it is used only
            ' when the argument is typed CHttp, and an Object-typed argument reaches Object.Equals
            ' and compares references.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.PortList.Equals(.PortList) Then
                    Return False
                End If

                If Not Me.WebDavServerSetting.Equals(.WebDavServerSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
