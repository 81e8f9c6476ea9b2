' Converts user information from V511s to V23 by way of V30: user collections, single users,
' authentication user settings, and per-user type and size counters. Each method calls
' CDataConvertV511s first, giving it Nothing as destination where it takes one. It then hands the
' V30 object, together with any caller-supplied destination or index, to CDataV23toV30. The class
' adds no mapping and returns whatever the second hop returns.
Imports CDataConvertV511s = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V511stoV30
Imports CDataContextV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CDataContextV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports CDataV23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports CDataContextV511s = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV23.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Produces a new V23 collection from the V30 intermediate, and nothing is written into an
        ''' existing list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CDataContextV511s.Device.UserAuth.CUserInfoCollection) As CDataContextV23.Device.UserAuth.CUserInfoCollection
            Dim V30_Source As CDataContextV30.Device.UserAuth.CUserInfoCollection = CDataConvertV511s.UserAuth.CUser.CreateCollection(sourceList)
            Dim V23_Dest As CDataContextV23.Device.UserAuth.CUserInfoCollection = CDataV23toV30.UserAuth.CUser.CreateCollection(V30_Source)
            Return V23_Dest
        End Function

        ''' <summary>
        ''' Unlike the track version, intStartIndex has no default and must be given. The whole
        ''' source list is first converted to a V30 collection. destList and intStartIndex then go
        ''' unchanged to the V30-to-V23 MoveCollection, whose integer is returned as is.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CDataContextV511s.Device.UserAuth.CUserInfoCollection, ByRef destList As CDataContextV23.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            'データコピー  
            Dim V30_Source As CDataContextV30.Device.UserAuth.CUserInfoCollection = CDataConvertV511s.UserAuth.CUser.CreateCollection(sourceList)
            Dim intReturn As Integer = CDataV23toV30.UserAuth.CUser.MoveCollection(V30_Source, destList, intStartIndex)

            '変換したコレクションの内容を返す
            Return intReturn

        End Function

        ''' <summary>
        ''' dest is ByVal, so a reference replaced by the second hop never reaches the caller's
        ''' variable; rely on the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CDataContextV511s.Device.UserAuth.CUserInfo _
                                            , ByVal dest As CDataContextV23.Device.UserAuth.CUserInfo) As CDataContextV23.Device.UserAuth.CUserInfo
            Dim V30_Source As CDataContextV30.Device.UserAuth.CUserInfo = CDataConvertV511s.UserAuth.CUser.ConvertItem(source, Nothing)
            Dim V23_Dest As CDataContextV23.Device.UserAuth.CUserInfo = CDataV23toV30.UserAuth.CUser.ConvertItem(V30_Source, dest)
            Return V23_Dest
        End Function


        ''' <summary>
        ''' dest is ByRef and forwarded without a Nothing check or a default object, unlike the
        ''' weekly timer converters. The counter methods below follow the same rule.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As CDataContextV511s.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CDataContextV23.Device.UserAuth.Parameter.CAuthUserSetting) As CDataContextV23.Device.UserAuth.Parameter.CAuthUserSetting
            Dim V30_Source As CDataContextV30.Device.UserAuth.Parameter.CAuthUserSetting = CDataConvertV511s.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Dim V23_Dest As CDataContextV23.Device.UserAuth.Parameter.CAuthUserSetting = CDataV23toV30.UserAuth.CUser.ConvertAuthUserSetting(V30_Source, dest)
            Return V23_Dest
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As CDataContextV511s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CDataContextV23.Device.UserAuth.Parameter.CTypeCounter) As CDataContextV23.Device.UserAuth.Parameter.CTypeCounter
            Dim V30_Source As CDataContextV30.Device.UserAuth.Parameter.CTypeCounter = CDataConvertV511s.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Dim V23_Dest As CDataContextV23.Device.UserAuth.Parameter.CTypeCounter = CDataV23toV30.UserAuth.CUser.ConvertTypeCounter(V30_Source, dest)
            Return V23_Dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As CDataContextV511s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CDataContextV23.Device.UserAuth.Parameter.CSizeCounter) As CDataContextV23.Device.UserAuth.Parameter.CSizeCounter
            Dim V30_Source As CDataContextV30.Device.UserAuth.Parameter.CSizeCounter = CDataConvertV511s.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Dim V23_Dest As CDataContextV23.Device.UserAuth.Parameter.CSizeCounter = CDataV23toV30.UserAuth.CUser.ConvertSizeCounter(V30_Source, dest)
            Return V23_Dest
        End Function

    End Class

End Namespace
