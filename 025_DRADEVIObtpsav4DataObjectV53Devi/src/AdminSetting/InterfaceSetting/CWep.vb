' Holds the WEP settings of the wireless interface: two strings and a nested CKeyList. Copy and
' Equals hand the key list to CKeyList's own Copy and Equals, so a clone gets its own key list
' instead of sharing one.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

#Region " CWep (Wep)"

    <XmlTypeAttribute(Namespace:="DataObjectV53.Device.AdminSetting.InterfaceSetting")> Public Class CWep

        Private myEnable As String '(p)Wep利用可否(Enable/Disable)
        Private myUseKey As String '(p)使用キー(1/2/3/4)
        Private myKeyList As CKeyList '(p)KeyList

        Public Sub New()
            myEnable = ""
            myUseKey = ""
            ' A new CKeyList is created here so Copy and Equals can call into KeyList without a
            ' null check.
            myKeyList = New CKeyList
        End Sub

        Public Property Enable() As String '(p)Wep利用可否(Enable/Disable)
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property UseKey() As String '(p)使用キー(1/2/3/4)
            Get
                Return myUseKey
            End Get
            Set(ByVal value As String)
                myUseKey = value
            End Set
        End Property

        Public Property KeyList() As CKeyList '(p)KeyList
            Get
                Return myKeyList
            End Get
            Set(ByVal value As CKeyList)
                myKeyList = value
            End Set
        End Property

        ''' <summary>
        ''' KeyList.Copy() gives the clone its own list. Assigning Me.KeyList directly would make
        ''' edits to one instance show in the other.
        ''' </summary>
        Public Function Copy() As CWep
            Dim cloneInfo As New CWep
            With cloneInfo
                .Enable = Me.Enable
                .UseKey = Me.UseKey
                .KeyList = Me.KeyList.Copy()
            End With
            Return cloneInfo
        End Function

        Public Function Equals(ByVal objInfo As CWep) As Boolean
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.UseKey.Equals(.UseKey)) Then Return False
                ' How two key lists compare is decided by CKeyList.Equals. This check runs only
                ' after Enable and UseKey have matched.
                If Not (Me.KeyList.Equals(.KeyList)) Then Return False
            End With
            Return True
        End Function

    End Class

#End Region

End Namespace
