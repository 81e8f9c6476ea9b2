' WEP settings: two strings plus a CKeyList of keys. Copy is deep, copying the list through
' CKeyList.Copy and each key through CKey.Copy, so editing a key in the copy leaves the source
' untouched. Equals delegates the list check to CKeyList.Equals, which compares keys in order.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization


Namespace AdminSetting.InterfaceSetting
    <XmlTypeAttribute(Namespace:="DataObjectV54.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep
#Region "Member Valiable"
        Private myEnable As String
        Private myUseKey As String
        Private myKeyList As CKeyList
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property UseKey() As String
            Get
                Return myUseKey
            End Get
            Set(ByVal value As String)
                myUseKey = value
            End Set
        End Property

        Public Property KeyList() As CKeyList
            Get
                Return myKeyList
            End Get
            Set(ByVal value As CKeyList)
                myKeyList = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            myEnable = ""
            myUseKey = ""
            ' Starting with an empty list rather than Nothing lets Copy and Equals call KeyList
            ' methods directly on a new instance; if a caller assigns Nothing to KeyList, both
            ' throw.
            myKeyList = New CKeyList()
        End Sub
#End Region

        Public Function Copy() As CWep
            Dim [myClass] As New CWep

            With [myClass]
                .Enable = Enable
                .UseKey = UseKey
                .KeyList = KeyList.Copy()
            End With

            Return [myClass]
        End Function

        Public Function Equals(ByVal objInfo As CWep) As Boolean
            With objInfo

                If Enable.Equals(.Enable) = False Then Return False
                If UseKey.Equals(.UseKey) = False Then Return False
                ' CKeyList.Equals returns False, without an exception, when objInfo.KeyList is
                ' Nothing.
                If KeyList.Equals(.KeyList) = False Then Return False

                Return True
            End With

        End Function
    End Class
End Namespace
