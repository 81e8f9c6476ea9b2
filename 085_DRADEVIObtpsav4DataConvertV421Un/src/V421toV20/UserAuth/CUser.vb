' Converts version 4.21 user authentication data into version 2.0. That data is user lists, single
' users, authentication user settings, type counters and size counters. Each shared method chains
' the 4.21-to-3.0 converter, then the 3.0-to-2.3 converter, then the 2.3-to-2.0 converter. It
' keeps the 3.0 and 2.3 objects as locals that die with the call. Only the last converter sees the
' caller's destination, so a failure in an earlier step leaves that destination untouched by this
' method.
Imports System.Collections.Generic
Namespace V421toV20.UserAuth
    ''' <summary>
    ''' User authentication information list class.(Version 4.21 convert to version 2.0)
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Produces a new 2.0 user collection. The source list is converted in full to 3.0 and then
        ''' 2.3 before the final conversion builds the returned collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV421.Device.UserAuth.CUserInfoCollection) _
      As v2.DataObject.Device.UserAuth.CUserInfoCollection
            Dim V23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CUser.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(V23)
        End Function

        ''' <summary>
        ''' The caller's destList and intStartIndex are passed unchanged to the 2.3-to-2.0
        ''' MoveCollection. Its Integer result is returned directly.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV421.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' This builds the same intermediate 2.3 collection as CreateCollection, so both
            ' methods see identical data before the final step.
            Dim V23 As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CUser.CreateCollection(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(V23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Converts one user record. Nothing is passed as the destination of both intermediate
        ''' conversions, and the caller's dest (ByVal) is passed only to the last one.
        ''' </summary>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As v4.DataObjectV421.Device.UserAuth.CUserInfo, _
            ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo) As v2.DataObject.Device.UserAuth.CUserInfo
            Dim V23 As v2.DataObjectV23.Device.UserAuth.CUserInfo = v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(V23, dest)
        End Function

        ''' <summary>
        ''' Converts an authentication user setting in three steps. tmpDtmp and tmpDTmp2 start as
        ''' Nothing, so each intermediate converter writes into its own object, never into the
        ''' caller's dest.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting( _
            ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            Dim tmpSource As v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting = source
            Dim tmpDtmp As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim tmpSource2 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CUser.ConvertAuthUserSetting(tmpSource, tmpDtmp)

            Dim tmpDTmp2 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim V23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = _
                        v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(tmpSource2, tmpDTmp2)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(V23, dest)
        End Function

        ''' <summary>
        ''' Type counter conversion follows the same order, using the CUser converter of each step
        ''' rather than the CTrack ones.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter( _
          ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
          ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
          As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim tmpSource As v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter = source
            Dim tmpDtmp As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim tmpSource2 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CUser.ConvertTypeCounter(tmpSource, tmpDtmp)

            Dim tmpDTmp2 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim V23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = _
                        v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(tmpSource2, tmpDTmp2)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(V23, dest)
        End Function

        ''' <summary>
        ''' Size counter conversion uses the CUser converters for 4.21 to 3.0, 3.0 to 2.3 and 2.3 to
        ''' 2.0, in that order. Only the final step sees dest.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter( _
                ByVal source As v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
                As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim tmpSource As v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter = source
            Dim tmpDtmp As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim tmpSource2 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV421.UnityToUnity.V421toV30.UserAuth.CUser.ConvertSizeCounter(tmpSource, tmpDtmp)

            Dim tmpDTmp2 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim V23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = _
                        v4.DataConvertV421.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(tmpSource2, tmpDTmp2)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(V23, dest)
        End Function
    End Class
End Namespace
