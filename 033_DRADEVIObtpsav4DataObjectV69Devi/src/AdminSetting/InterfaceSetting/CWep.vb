' Holds the WEP settings for a wireless interface: an enable flag, a UseKey string and a nested
' CKeyList, serialized by XmlSerializer under the InterfaceSetting namespace. CWireless owns one
' instance, and its Copy and Equals call down into this class. This class in turn hands the key
' list to CKeyList's own Copy and Equals, so one call here covers the nested list as well.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV69.Device.AdminSetting.InterfaceSetting")> Public Class CWep

        Private myEnable As String
        Private myUseKey As String
        Private myKeyList As CKeyList

        '[R/W]Enable
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        '[R/W]UseKey
        Public Property UseKey() As String
            Get
                Return Me.myUseKey
            End Get
            Set(ByVal value As String)
                Me.myUseKey = value
            End Set
        End Property
        '[R/W]KeyList
        Public Property KeyList() As CKeyList
            Get
                Return Me.myKeyList
            End Get
            Set(ByVal value As CKeyList)
                Me.myKeyList = value
            End Set
        End Property

        Public Sub New()
            myEnable = ""
            myUseKey = ""
            ' Starting with a non-Nothing list lets Copy and Equals call into KeyList without a
            ' null check. Assigning Nothing through the KeyList setter removes that guarantee.
            myKeyList = New CKeyList()
        End Sub

        ''' <summary>今のインスタンスのコピーを生成する</summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWep

            Dim objNewInstance As New CWep
            With objNewInstance
                .Enable = Me.Enable
                .UseKey = Me.UseKey
                ' The list goes through CKeyList.Copy rather than having its reference assigned to
                ' the new instance.
                .KeyList = Me.KeyList.Copy()
            End With
            Return objNewInstance

        End Function

        ''' <summary>オブジェクトが引数のものと等しいかどうか返す</summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:等しい</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWep) As Boolean

            With objInfo
                ' The string checks are ordinal and case-sensitive and return False at the first
                ' mismatch. objInfo must not be Nothing.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.UseKey.Equals(.UseKey) Then Return False
                ' Whether the lists match is whatever CKeyList.Equals decides for this argument,
                ' and it is checked only after both strings match.
                If Not Me.KeyList.Equals(.KeyList) Then Return False
            End With
            Return True

        End Function

    End Class
End Namespace
