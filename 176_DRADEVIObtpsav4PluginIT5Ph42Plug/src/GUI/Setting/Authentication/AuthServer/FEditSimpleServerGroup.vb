' Written for plug-in 176 (see FEditServerGroup): the editor of the simple server-group page (MfpSimpleServerGroupInfo).
#If DENEBRENNEVOPH10PLUGIN Then
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV71
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#End If

Namespace GUI.Setting.Authentication.AuthServer
    ''' <summary>
    ''' The editor of one simple server group: as FEditServerGroup, over the device's registered
    ''' simple-group servers (no part holds checks of these groups).
    ''' </summary>
    Public Class FEditSimpleServerGroup
        Inherits FEditServerGroup

        ''' <summary>
        ''' Shares myEditGroup with the base, so whatever is set here is what OnLoad shows and what
        ''' btnOK_Click replaces with its edited copy on OK.
        ''' </summary>
        Public Property EditSimpleServerGroupInfo() As CSimpleServerGroupInfo
            Get
                Return CType(myEditGroup, CSimpleServerGroupInfo)
            End Get
            Set(ByVal value As CSimpleServerGroupInfo)
                myEditGroup = value
            End Set
        End Property

        Public Sub New(ByVal _ParameterInfo As CParameterInfo, ByVal _DeviceInfo As MfpData.CDevice)
            MyBase.New(_ParameterInfo, _DeviceInfo)
        End Sub

        Protected Overrides Function GetServerSelect1ItemList() As ArrayList
            Dim aryList As New ArrayList
            ' Reads DeviceDataB02, not DeviceData, and offers only servers whose IsEntry() is
            ' true, using Index for both arguments of each item. With none registered the list is
            ' empty, and OK stores "" as server 1.
            For Each objServer As CSimpleServerGroupServerInfo In myDeviceInfo.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList
                If objServer.IsEntry() Then aryList.Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem(objServer.Index, objServer.Index))
            Next
            Return aryList
        End Function

        Protected Overrides Function GetServerSelect2ItemList() As ArrayList
            ' Builds on the first list and puts "0" in front for no second server, so entries 1
            ' and 2 give 0, 1, 2.
            Dim aryList As ArrayList = GetServerSelect1ItemList()
            aryList.Insert(0, New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("0", "0"))
            Return aryList
        End Function

        Protected Overrides Function Validator(ByVal objGroup As Object, ByRef strErrorResource As String) As Boolean
            ' Because every group is accepted, btnOK_Click always stores the copy and closes with
            ' OK, and strErrorResource stays empty.
            Return True
        End Function

    End Class
End Namespace
