' Holds a USB interface's enable flag, interface version and timeout as strings for XML
' serialization. The constructor empties the fields. Copy duplicates all three, and Equals
' compares them in order and returns False at the first difference.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
<XmlType(Namespace:="DataObjectV61.Device.AdminSetting.InterfaceSetting")> Public Class CUSB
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

    Private myVersion As String

    ''' <summary>
    ''' USBインターフェースバージョン
    ''' </summary>
    Public Property Version() As String
        Get
            Return myVersion
        End Get
        Set(ByVal Value As String)
            myVersion = Value
        End Set
    End Property

    Private myTimeOut As String

    ''' <summary>
    ''' 無通信お知らせまで
    ''' </summary>
    Public Property TimeOut() As String
        Get
            Return myTimeOut
        End Get
        Set(ByVal Value As String)
            myTimeOut = Value
        End Set
    End Property

    ''' <summary>
    ''' Empty strings rather than Nothing let Equals call Equals on each property of this instance.
    ''' </summary>
    Public Sub New()
        myEnable = ""
        myVersion = ""
        myTimeOut = ""
    End Sub

    Public Function Copy() As CUSB
        Dim tmp As New CUSB
        With tmp
            .Enable = Me.Enable
            .Version = Me.Version
            .TimeOut = Me.TimeOut
        End With
        Return tmp
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing. Comparison is ordinal and case-sensitive for each of the three
    ''' fields.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CUSB) As Boolean
        With objInfo
            If Me.Enable.Equals(.Enable) = False Then
                Return False
            End If
            If Me.Version.Equals(.Version) = False Then
                Return False
            End If
            If Me.TimeOut.Equals(.TimeOut) = False Then
                Return False
            End If
        End With
        Return True
    End Function

End Class
End Namespace
