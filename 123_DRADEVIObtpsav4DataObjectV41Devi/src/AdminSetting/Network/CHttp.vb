' Holds HTTP settings: an enable flag as text, a nested port list and a nested WebDAV server
' setting, serialized under the type name Http. Copy builds a new instance whose two nested
' members come from their own Copy methods. Equals compares the flag first and then delegates to
' each nested Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(TypeName:="Http")> _
    Public Class CHttp

#Region "メンバー変数"

        Private myEnable As String = "False"                                       '有効
        ''' <summary>
        ''' Both nested members start as new objects, so Copy and Equals can call into them on a
        ''' fresh instance. This class has no Boolean view, so Enable is used only as text.
        ''' </summary>
        Private myPortList As CPortList = New CPortList
        Private myWebDavServerSetting As CWebDavServerSetting = New CWebDavServerSetting

#End Region

#Region "プロパティ"

        ''' --- 有効 ---
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' The getter hands out the live list, so edits made through it change this instance. Copy
        ''' gives a separate one.
        ''' </summary>
        Public Property PortList() As CPortList
            Get
                Return myPortList
            End Get
            Set(ByVal value As CPortList)
                myPortList = value
            End Set
        End Property

        Public Property WebDavServerSetting() As CWebDavServerSetting
            Get
                Return myWebDavServerSetting
            End Get
            Set(ByVal value As CWebDavServerSetting)
                myWebDavServerSetting = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary> 
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "機能"

        ''' <summary>
        ''' CHttp クラスのインスタンスと同じ情報をもつ、別のCHttpクラスのインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成された CHttp クラスのインスタンス</returns>
        Public Function Copy() As CHttp

            Dim objInstance As New CHttp
            With objInstance
                ' 情報を取得
                .Enable = Enable
                ' Each nested member is replaced by the result of its own Copy. Neither reference
                ' from this instance is handed to the new one.
                .PortList = PortList.Copy()
                .WebDavServerSetting = WebDavServerSetting.Copy()
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 指定したCHttpクラスの情報がこのインスタンスと同じかどうかをテストします。
        ''' </summary>
        ''' <param name="objInfo">このインスタンスと比較するCHttpクラス</param>
        ''' <returns>オブジェクトが同じ情報であればTrue、異なれば False</returns>
        Public Function Equals(ByVal objInfo As CHttp) As Boolean

            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                ' Port-list equality is decided by CPortList.Equals. It is checked only after
                ' Enable matches and before the WebDAV setting.
                If Not PortList.Equals(.PortList) Then
                    Return False
                End If
                If Not WebDavServerSetting.Equals(.WebDavServerSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace
