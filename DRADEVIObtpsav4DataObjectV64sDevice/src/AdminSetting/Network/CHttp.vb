' Holds the HTTP part of the network admin settings as an XML-serializable object, written as the
' XML type Http. It carries a string Enable flag, a port list and a WebDAV server setting. The
' public parameterless constructor and read-write properties let XmlSerializer build and fill an
' instance. Copy and Equals walk the same three members in the same order, and hand the two child
' objects to their own Copy and Equals.
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Http設定情報
    ''' </summary>
    <XmlType(TypeName:="Http")> _
    Public Class CHttp

        ''' <summary>
        ''' 有効
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' ポート番号
        ''' </summary>
        Private myPortList As New CPortList
        ''' <summary>
        ''' WebDAVサーバ
        ''' </summary>
        Private myWebDavServerSetting As New CWebDavServerSetting

        '   Propertyの定義 
        ''' <summary>
        ''' 有効
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' ポート番号
        ''' </summary>
        Public Property PortList() As CPortList
            Get
                Return myPortList
            End Get
            Set(ByVal value As CPortList)
                myPortList = value
            End Set
        End Property
        ''' <summary>
        ''' WebDAVサーバ
        ''' </summary>
        Public Property WebDavServerSetting() As CWebDavServerSetting
            Get
                Return myWebDavServerSetting
            End Get
            Set(ByVal value As CWebDavServerSetting)
                myWebDavServerSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Overloadsコンストラクタ
        ''' </summary>
        Public Sub New()
            '有効
            myEnable = "False"
            'ポート番号
            myPortList = New CPortList
            'WebDavServerSetting
            myWebDavServerSetting = New CWebDavServerSetting
        End Sub

        ''' <summary>
        ''' Copyメソッド
        ''' </summary>
        ''' <returns>CHttpインスタンス</returns>
        Public Function Copy() As CHttp
            ' Starts from a fresh instance and overwrites its defaults. Enable is assigned
            ' directly, while the two children are set to whatever their own Copy returns rather
            ' than to the source's child references.
            Dim neworg As New CHttp
            With neworg
                .Enable = Me.Enable
                .PortList = Me.PortList.Copy
                .WebDavServerSetting = Me.WebDavServerSetting.Copy
            End With
            Return neworg
        End Function

        ''' <summary>
        ''' Equalsメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CHttp) As Boolean
            ' Checks the members in order and returns False at the first mismatch. Enable is
            ' compared with String.Equals, which is ordinal and case-sensitive, so "False" and
            ' "false" differ. objInfo and this instance's three members must not be Nothing, since
            ' each is dereferenced. Being an Overloads, this runs only when the argument is typed
            ' as CHttp; a call through Object.Equals does not reach it.
            With objInfo
                '有効
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                'ポート番号
                If Not Me.PortList.Equals(.PortList) Then
                    Return False
                End If
                'WebDavServerSetting
                If Not Me.WebDavServerSetting.Equals(.WebDavServerSetting) Then
                    Return False
                End If

            End With
            ' Reached only when all three members matched.
            Return True
        End Function

    End Class

End Namespace
