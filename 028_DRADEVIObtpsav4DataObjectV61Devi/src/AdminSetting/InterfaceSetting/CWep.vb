' Holds WEP settings: an enable flag, the number of the key in use as a string, and a CKeyList of
' key entries. The constructor creates an empty key list. Copy deep-copies the list through
' CKeyList.Copy, and Equals compares the two strings first and then hands the list comparison to
' CKeyList.Equals.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
<XmlType(Namespace:="DataObjectV61.Device.AdminSetting.InterfaceSetting")> Public Class CWep
    Private myEnable As String

    ''' <summary>
    ''' 有効/無効
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    Private myUseKey As String

    ''' <summary>
    ''' 使用するKEY No
    ''' </summary>
    Public Property UseKey() As String
        Get
            Return myUseKey
        End Get
        Set(ByVal Value As String)
            myUseKey = Value
        End Set
    End Property

    Private myKeyList As CKeyList

    ''' <summary>
    ''' WEP Keyリスト(Max4個)
    ''' </summary>
    Public Property KeyList() As CKeyList
        Get
            Return myKeyList
        End Get
        Set(ByVal Value As CKeyList)
            myKeyList = Value
        End Set
    End Property

    ''' <summary>
    ''' KeyList starts as an empty list rather than Nothing, so Copy and Equals can call its methods
    ''' on a fresh instance.
    ''' </summary>
    Public Sub New()
        myEnable = ""
        myUseKey = ""
        myKeyList = New CKeyList
    End Sub

    Public Function Copy() As CWep
        Dim tmp As New CWep
        With tmp
            .Enable = Me.Enable
            .UseKey = Me.UseKey
            .KeyList = Me.KeyList.Copy
        End With
        Return tmp
    End Function

    Public Function Equals(ByVal objInfo As CWep) As Boolean
        With objInfo
            If Me.Enable.Equals(.Enable) = False Then
                Return False
            End If
            If Me.UseKey.Equals(.UseKey) = False Then
                Return False
            End If
            ' CKeyList.Equals returns False for a Nothing argument, so a peer whose KeyList was
            ' set to Nothing compares unequal instead of throwing.
            If Me.KeyList.Equals(.KeyList) = False Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
End Namespace
