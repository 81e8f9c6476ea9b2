' Written for plug-in 176 (see FEditServerGroup): the editor of the IC-card server-group page (MfpICCServerGroupInfo).
#If DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#End If

Namespace GUI.Setting.Authentication.AuthServer
    ''' <summary>
    ''' The editor of one IC-card server group: as FEditServerGroup, over the IC-card servers and
    ''' the checks of Utility.CAuthICCServerGroupInfo.
    ''' </summary>
    Public Class FEditIccServerGroup
        Inherits FEditServerGroup

        ''' <summary>
        ''' Reads and writes the same myEditGroup field as the base's EditServerGroupInfo. The
        ''' caller sets it before showing the dialog so that OnLoad can read it, and after OK it
        ''' returns the checked copy that btnOK_Click stored there.
        ''' </summary>
        Public Property EditIccServerGroupInfo() As CIccServerGroupInfo
            Get
                ' CType throws if the group held is not a CIccServerGroupInfo.
                Return CType(myEditGroup, CIccServerGroupInfo)
            End Get
            Set(ByVal value As CIccServerGroupInfo)
                myEditGroup = value
            End Set
        End Property

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice)
            MyBase.New(_ParameterInfo, _DeviceInfo)
        End Sub

        Protected Overrides Function GetServerSelect1ItemList() As ArrayList
            ' The base OnLoad calls this override and the next one to fill both combos from the
            ' IC-card helper, passing the device and the group being edited.
            Return Utility.CAuthICCServerGroupInfo.GetServerSelect1ItemList(myDeviceInfo, EditIccServerGroupInfo)
        End Function

        Protected Overrides Function GetServerSelect2ItemList() As ArrayList
            Return Utility.CAuthICCServerGroupInfo.GetServerSelect2ItemList(myDeviceInfo, EditIccServerGroupInfo)
        End Function

        Protected Overrides Function Validator(ByVal objGroup As Object, ByRef strErrorResource As String) As Boolean
            With myDeviceInfo.DeviceData.Authentication.AuthSetting.ServerGroupSetting
                ' objGroup is the copy made by btnOK_Click, and its Index is lowered by one ("3"
                ' gives 2) before the check. The check also gets the IC-card server list, and on
                ' failure it fills strErrorResource for the base's error box.
                Return Utility.CAuthICCServerGroupInfo.Validator(CType(objGroup, CIccServerGroupInfo), CInt(objGroup.Index) - 1, .IccServerGroupInfoList, strErrorResource, .IccServerGroupServerInfoList)
            End With
        End Function

    End Class
End Namespace
