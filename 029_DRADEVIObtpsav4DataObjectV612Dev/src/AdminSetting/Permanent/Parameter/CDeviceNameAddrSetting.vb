Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>Device name address setting information class</summary>
    ''' <remarks>Device Name Address Setting</remarks>
    Public Class CDeviceNameAddrSetting

#Region " Member "
        ''' <summary>Device Name</summary>
        Private myName As String

        ''' <summary>Device Address</summary>
        Private myAddress As String

#End Region

#Region " Constructors & Destructors "
        ''' <summary>Constructor</summary>
        Public Sub New()
            ' Both fields start empty rather than Nothing, so Equals works on a new instance.
            myName = ""
            myAddress = ""
        End Sub

#End Region

#Region " Public Method "
        ''' <summary>Copies this CDeviceNameAddrSetting instance</summary>
        ''' <returns>CDeviceNameAddrSetting instance</returns>
        Public Function Copy() As CDeviceNameAddrSetting
            Dim objCopy As New CDeviceNameAddrSetting
            ' Name and address are copied into a separate instance.
            With objCopy
                .Name = Name
                .Address = Address
            End With
            Return objCopy
        End Function

        ''' <summary>CDeviceNameAddrSettingがcopyされたか判断する</summary>
        ''' <returns> ok: True　false： False　</returns>
        Public Function Equals(ByVal objInfo As CDeviceNameAddrSetting) As Boolean
            With objInfo
                ' The comparison is case-sensitive: a name that differs only in case is not equal.
                If Not Name.Equals(objInfo.Name) Then Return False
                If Not Address.Equals(objInfo.Address) Then Return False
            End With
            Return True
        End Function
#End Region

#Region " Property "
        ''' <summary>Gets or sets the device name property</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>Gets or sets the Address property</summary>
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property
#End Region

    End Class

End Namespace
