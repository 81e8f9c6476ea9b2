' Converts a device record from the V31 data objects into the V611 ones. DevicetoV611 copies the
' identifying fields. DataDatatoV611 builds the nested address and authentication parts by handing
' each sub-object to its own converter. CCommon holds the helpers those converters share: it maps
' edit flags member by member and turns the string flags of the V31 objects into Booleans. Both
' device converters return a newly built object and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V31toV611

Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V31toV611
Public Class CConvertDevice

    ''' <summary>
    ''' Deviceを作成する　要は作成じゃなくてコピーだす
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV611(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As CDevice

        ' Only these six properties are carried over; every other property of the new CDevice
        ' keeps its initial value.
        Dim ret As New CDevice

        ret.FWVersion = _Device.FWVersion
        ret.HostAddress = _Device.HostAddress
        ret.MacAddress = _Device.MacAddress
        ret.ModelName = _Device.ModelName
        ret.SysName = _Device.SysName
        ret.SysObjectId = _Device.SysObjectId

        Return ret

    End Function

    ''' <summary>
    ''' DataDataを作成する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV611(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As Device.CDeviceData

        Dim ret As New Device.CDeviceData

        ' Address is always created, even when the source has none; its collection is filled only
        ' when the source has both an address and an abbreviation collection.
        ret.Address = New Device.CAddress
        If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
            ret.Address.AbbrCollection = DataConvertV611.UnityToUnity.V31toV611.Address.CAbbr.CreateCollection((source.Address.AbbrCollection))
        End If

        ' When the source has no authentication block, ret.Authentication is not assigned by this
        ' method.
        If source.Authentication IsNot Nothing Then
            ret.Authentication = New Device.CAuthentication

            ' Passing Nothing as the ByRef destination makes CAuthSetting.ConvertItem build a
            ' fresh setting and return it.
            ret.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            If source.Authentication.UserCollection IsNot Nothing Then
                ' oAppOption is used only here, forwarded to the user conversion.
                ret.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If

            If source.Authentication.TrackCollection IsNot Nothing Then
                ret.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If

        End If

        Return ret

    End Function

End Class

Namespace Common

Public Class CCommon

    '編集フラグを変換します.
    Public Shared Function GetEditFlag(ByVal objEditFlag As v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag) _
    As v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnError
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnError
            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return v4.DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        ' A value matching none of the cases reaches here, and Nothing converted to the enum
        ' return type is its zero value.
        Return Nothing
    End Function

    ''' <summary>
    '''  Boolean変換をする
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In Visual Basic a Nothing string compares equal to "", so both Nothing and an empty
        ' string give False.
        If strParam = "" Then
            Return False
        End If
        ' CBool accepts "True" or "False" in any letter case and numeric text ("0" gives False,
        ' any other number True); other text throws InvalidCastException.
        Return CBool(strParam)
    End Function

End Class

End Namespace

End Namespace
