' Converts authentication settings and Active Directory domain info from V34 to V23 without
' mapping any field here. Each method converts the source to the V30 type first, then passes that
' object to the matching V30-to-V23 converter. Only the second stage sees the caller's
' destination.
Imports System

Namespace V34toV23.UserAuth
''' ======================================================================
''' <summary>
''' Class Convert and Transfer data of CAuthSetting
''' </summary>
''' ======================================================================
Public Class CAuthSetting

#Region "Function Tranfer"
    ''' ======================================================================
    ''' <summary>
    ''' Transfer data from source to dest
    ''' </summary>
    ''' <param name="dest">dest data</param>
    ''' <param name="source">source data</param>
    ''' ======================================================================
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
        ' The first stage is given Nothing as its destination, so the caller's dest never reaches
        ' the V34-to-V30 step.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        ' The caller's ByRef dest is handed only to this second stage, and the value returned here
        ' is what the caller gets.
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(_Temp, dest)
    End Function

    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Domain info is converted as a single object and takes the same two-stage path as
        ' ConvertItem.
        Dim _Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.UserAuth.CAuthSetting.ConvertList(source)
        Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(_Temp)
    End Function

#End Region

End Class
End Namespace
