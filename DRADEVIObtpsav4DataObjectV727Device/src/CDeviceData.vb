Imports System.Xml.Serialization

''' <summary>
''' 機器情報格納クラス
''' </summary>
<XmlType(Namespace:="DataObjectV727.Device")> _
Public Class CDeviceData
#Region "機器情報メンバー変数"
    '認証情報
    Private myAuthentication As CAuthentication
    '機器アドレス情報
    Private myAddress As CAddress
#End Region

#Region "プロパティー"
    '認証情報
    Public Property Authentication() As CAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal Value As CAuthentication)
            myAuthentication = Value
        End Set
    End Property
    '機器アドレス情報
    Public Property Address() As CAddress
        Get
            Return myAddress
        End Get
        Set(ByVal Value As CAddress)
            myAddress = Value
        End Set
    End Property
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Both sections start as empty objects, not Nothing. Copy and Equals dereference them
    ''' without a check. The converters move only these two, so this version holds no admin
    ''' settings or boxes.
    ''' </summary>
    Public Sub New()
        myAuthentication = New CAuthentication()
        myAddress = New CAddress()
    End Sub
#End Region

#Region "オーバーライドされたメソッド"
    ''' <summary>
    ''' メンバ変数を含めたインスタンスの複製を行う
    ''' </summary>
    Public Function Copy() As CDeviceData
        Dim objClone As CDeviceData

        ' Each section is replaced by its own Copy, so the clone holds none of this instance's
        ' section references.
        objClone = New CDeviceData()
        objClone.Authentication = Authentication.Copy
        objClone.Address = myAddress.Copy

        Return objClone
    End Function

    ''' <summary>
    ''' Authentication is compared first, then address, returning False
    ''' at the first difference. objInfo must not be Nothing. This overloads Object.Equals
    ''' rather than overriding it.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDeviceData) As Boolean
        Dim objFrom As CDeviceData

        objFrom = CType(objInfo, CDeviceData)
        '認証情報比較
        If (Me.Authentication.Equals(objFrom.Authentication) = False) Then Return False
        '機器アドレス情報比較
        If (Me.Address.Equals(objFrom.Address) = False) Then Return False
        objFrom = Nothing
        Return True
    End Function
#End Region


End Class
