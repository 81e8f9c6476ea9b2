' Groups four detail parts into one object that starts with a default instance of each part. Copy
' replaces every part with that part's own Copy, and Equals compares the parts in declaration
' order, returning False at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting
    <XmlType(Namespace:="DataObject.Device.AdminSetting")> _
    Public Class CDeviceDetailInfo
        ''' <summary>
        ''' Each part is built here, so a new instance, including the one Copy starts from, has
        ''' every slot filled before Copy or Equals calls into it.
        ''' </summary>
        Private myDeviceGeneralInfo As New DetailInfo.CDeviceGeneralInfo
        Private myLoadingOption As New DetailInfo.CLoadingOption
        Private myControllerInfList As New DetailInfo.CControllerInfList
        Private mySupportFunction As New DetailInfo.CSupportFunction

        Public Property DeviceGeneralInfo() As DetailInfo.CDeviceGeneralInfo
            Get
                Return myDeviceGeneralInfo
            End Get
            Set(ByVal Value As DetailInfo.CDeviceGeneralInfo)
                myDeviceGeneralInfo = Value
            End Set
        End Property
        Public Property LoadingOption() As DetailInfo.CLoadingOption
            Get
                Return myLoadingOption
            End Get
            Set(ByVal Value As DetailInfo.CLoadingOption)
                myLoadingOption = Value
            End Set
        End Property
        Public Property ControllerInfList() As DetailInfo.CControllerInfList
            Get
                Return myControllerInfList
            End Get
            Set(ByVal Value As DetailInfo.CControllerInfList)
                myControllerInfList = Value
            End Set
        End Property
        Public Property SupportFunction() As DetailInfo.CSupportFunction
            Get
                Return mySupportFunction
            End Get
            Set(ByVal Value As DetailInfo.CSupportFunction)
                mySupportFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' The defaults made by New are discarded: all four are overwritten with copies, so a part
        ''' left out of this block would stay at its default in the copy.
        ''' </summary>
        Public Function Copy() As CDeviceDetailInfo
            Dim objInfo As New CDeviceDetailInfo
            With objInfo
                .DeviceGeneralInfo = Me.DeviceGeneralInfo.Copy
                .LoadingOption = Me.LoadingOption.Copy
                .ControllerInfList = Me.ControllerInfList.Copy
                .SupportFunction = Me.SupportFunction.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloads, not Overrides: an Object-typed argument bypasses this method and gets
        ''' reference equality. A Nothing objInfo throws when its first part is read.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDeviceDetailInfo) As Boolean
            With objInfo
                If Me.DeviceGeneralInfo.Equals(.DeviceGeneralInfo) = False Then
                    Return False
                End If
                If Me.LoadingOption.Equals(.LoadingOption) = False Then
                    Return False
                End If
                If Me.ControllerInfList.Equals(.ControllerInfList) = False Then
                    Return False
                End If
                If Me.SupportFunction.Equals(.SupportFunction) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
