' Converts user data from the V5211 objects to V23 by chaining the V5211-to-V30 and V30-to-V23
' converters: user info collections, single user info items, authentication user settings and type
' and size counters. The application options object is passed only to the first stage, because the
' V30-to-V23 calls take no options. Each method builds a throwaway V30 object, gives Nothing as
' its first-stage target, and hands the caller's dest or destList to the second stage. No state is
' kept between calls.
Option Strict On

Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v5211toV23.UserAuth
''' -----------------------------------------------------------------------------
''' Class   : DataConvertv5211.UnityToUnity.v5211toV23.UserAuth.CUser
''' -----------------------------------------------------------------------------
''' <summary>
''' Implents the converting CUserInfoCollection, CUserInfo, CAuthUserSetting, CTypeCounter, CSizeCounter class  for the version V2
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class CUser

#Region " Convert Collection "
    ''' <summary>
    ''' Convert the unity's CUserInfoCollection DataObectV4VBD5211 structure to CUserInfoCollection DataObjectV2 structure
    ''' </summary>
    ''' <param name="sourceList">The unity's CUserInfoCollection need to be convert</param>
    ''' <returns>The CUserInfoCollection DataObjectV2 structure</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        ' oAppOption is consumed here; the V30 collection that leaves this line is all the second
        ' stage sees.
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(objV30)
    End Function

    ''' <summary>
    ''' Convert the unity's CUserInfoCollection DataObectV4VBD5211 structure to CUserInfoCollection DataObjectV2 structure
    ''' </summary>
    ''' <param name="sourceList">The unity's CUserInfoCollection need to be convert</param>
    ''' <returns>The CUserInfoCollection DataObjectV2 structure</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        ' The move path converts the whole source with CreateCollection before destList is
        ' touched, so an exception in the first stage leaves destList unchanged. The Integer
        ' returned is whatever the V30-to-V23 MoveCollection reports.
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(objV30, destList, intStartIndex)
    End Function
#End Region

#Region "Convert Objecs, List"
    ''' <summary>
    ''' dest is taken ByVal, so this method never changes the caller's variable; the converted V23
    ''' item is the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo
        Dim objV31 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
        objV31 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
        ' The returned V23 item comes from the second stage, which gets the intermediate V30 item
        ' and the caller's dest.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(objV31, dest)
    End Function
    ''' <summary>
    ''' Convert CAuthUserSetting unity structure to CAuthUserSetting version 2.
    ''' 
    ''' </summary>
    ''' <param name="source">The object of unity structure</param>
    ''' <param name="dest">The object of version 2 structure</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <example>
    ''' <code>
    ''' CUser.ConvertAuthUserSetting(objv41, objv2, oAppOption)
    ''' </code>
    ''' </example>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        ' Options apply only to this V5211-to-V30 step; the V30-to-V23 step receives the result
        ' together with the caller's ByRef dest.
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(objV30, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' Counters need no options, so both stages are called with source and target only.
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(objV30, dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(objV30, dest)
    End Function
#End Region

End Class
End Namespace
