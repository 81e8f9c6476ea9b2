' Converts V23 authentication settings and Active Directory domain information to the V401 model.
' Each method forwards its source and its ByRef destination to the same-named method in
' DataConvertV401.UnityToUnity.V23toV401.UserAuth.CAuthSetting and returns its result.
Imports System.CodeDom.Compiler

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common


Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace V23toV401.UserAuth
    ''' <summary>
    ''' CAuthSettingクラス         </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting


        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報        </param>
        ''' <param name="dest">変換先ユーザ情報        </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting
            ' The whole auth setting is converted by the library, with the caller's existing V401
            ' object passed along by reference.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' 単一変換         </summary>
        ''' <param name="source">変換元ユーザ情報  </param>
        ''' <param name="dest">変換先ユーザ情報  </param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Despite its name, ConvertList takes and returns one domain-information object, not a
            ' collection. The library performs the conversion in one call.
            Return DataConvertV401.UnityToUnity.V23toV401.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function


    End Class
End Namespace
