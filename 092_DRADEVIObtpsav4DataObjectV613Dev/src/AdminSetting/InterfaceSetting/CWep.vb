' Holds WEP settings: an enable string, a key-selection string and a CKeyList of keys. The key
' list starts as a new, empty CKeyList. Copy gives the result its own list through CKeyList.Copy,
' and Equals compares the two strings and then the keys position by position.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.InterfaceSetting")> _
    Public Class CWep

#Region " Declaration "

        Private myEnable As String = ""
        Private myUseKey As String = ""
        ''' <summary>
        ''' Created with the object, so KeyList is not Nothing on a new instance; Copy and Equals
        ''' call members on it.
        ''' </summary>
        Private myKeyList As New CKeyList

#End Region


#Region " Public Property "

        Public Property Enable() As String
            Get
                Return (Me.myEnable)
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property UseKey() As String
            Get
                Return (Me.myUseKey)
            End Get
            Set(ByVal Value As String)
                Me.myUseKey = Value
            End Set
        End Property

        Public Property KeyList() As CKeyList
            Get
                Return (Me.myKeyList)
            End Get
            Set(ByVal Value As CKeyList)
                Me.myKeyList = Value
            End Set
        End Property

#End Region

#Region " Public Method "

        Public Sub New()

        End Sub

        Public Function Copy() As CWep
            Dim objInfo As New CWep
            objInfo.Enable = Me.Enable
            objInfo.UseKey = Me.UseKey
            ' CKeyList.Copy builds a new list holding copies of each CKey, so changing keys on the
            ' copy leaves this instance's keys untouched.
            objInfo.KeyList = Me.KeyList.Copy
            Return (objInfo)
        End Function

        Public Function Equals(ByVal objInfo As CWep) As Boolean
            With objInfo
                Select Case True
                    Case Not Me.Enable.Equals(.Enable) : Return (False)
                    Case Not Me.UseKey.Equals(.UseKey) : Return (False)
                    ' CKeyList.Equals returns False for Nothing, for a different count, or for any
                    ' key that differs at the same position.
                    Case Not Me.KeyList.Equals(.KeyList) : Return (False)
                End Select
            End With
            Return (True)
        End Function

#End Region

    End Class
End Namespace
