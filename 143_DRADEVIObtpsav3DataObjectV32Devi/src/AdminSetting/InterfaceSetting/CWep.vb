' Holds WEP settings as two strings, the use setting and the key in use, plus a composite CKeyList
' of keys. Copy copies the strings and deep-copies the key list through CKeyList.Copy. Equals
' compares the strings and then hands the list to CKeyList.Equals, so two objects match only if
' their keys agree position by position. CWireless owns one of these and relies on the same two
' methods.
Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' DeviceSpecific.Setting.Network.WEP設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep

        '''<summary>使用設定</summary>
        Private myEnable As String
        '''<summary>使用キー</summary>
        Private myUseKey As String
        ' Composite.
        '''<summary>キーリスト</summary>
        Private myKeyList As CKeyList

        '''<summary>使用設定</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property
        '''<summary>使用キー</summary>
        Public Property UseKey() As String
            Set(ByVal Value As String)
                myUseKey = Value
            End Set
            Get
                Return myUseKey
            End Get
        End Property
        '''<summary>キーリスト</summary>
        Public Property KeyList() As CKeyList
            Set(ByVal Value As CKeyList)
                ' Copy and Equals call methods on this list, so it must be non-Nothing; the
                ' constructor supplies an empty one.
                myKeyList = Value
            End Set
            Get
                Return myKeyList
            End Get
        End Property

        Public Sub New()
            Me.myEnable = ""
            Me.myUseKey = ""

            ' An empty collection instead of Nothing lets Copy and Equals work before any key is
            ' added.
            Me.myKeyList = New CKeyList
        End Sub

        ' 機能      : 値コピー
        '
        ' 返り値    : DeviceInfoオブジェクト  コピーされたオブジェクト
        '
        ' 機能説明  : このオブジェクトの値をコピーして新しいオブジェクトに設定し返します。
        '
        ' 備考      :
        Public Function Copy() As CWep
            Dim obj As New CWep
            With obj
                .Enable = Enable
                .UseKey = UseKey

                ' CKeyList.Copy gives the copy its own list of cloned keys, so adding, removing or
                ' editing keys on one object leaves the other unchanged.
                .KeyList = KeyList.Copy
            End With
            Return obj
        End Function

        ' 機能      : 等価比較
        '
        ' 返り値    : True=等しい,False=等しくない
        '
        ' 機能説明  : このオブジェクトの値と指定されたオブジェクトの値を等価比較します。
        '
        ' 備考      :
        Public Overloads Function Equals(ByVal objInfo As CWep) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.UseKey.Equals(.UseKey) = False Then Return False

                ' CKeyList.Equals returns False when objInfo's list is Nothing. Otherwise it
                ' requires the same count and equal keys at each index.
                If Me.KeyList.Equals(.KeyList) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
