Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports Conv53to30 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V53toV30.UserAuth
Imports Conv30to23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth

Namespace V53toV23.UserAuth
    '=============================================================================
    ' Class    : UserAuth.CUser
    ' Purpose  : Convert from User V5_3 to User V2_3 via V3_0
    '=============================================================================
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As V53.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As V23.CUserInfoCollection
            Dim oTemp As V30.CUserInfoCollection = Conv53to30.CUser.CreateCollection(sourceList, oAppOption)
            Return Conv30to23.CUser.CreateCollection(oTemp)
        End Function

        ''' <summary>
        ''' The entire source list is converted through CreateCollection with oAppOption before the
        ''' second stage moves the V3.0 entries into destList from intStartIndex. As a result, the
        ''' option applies to every source entry, whatever the start index.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V53.CUserInfoCollection, _
                                              ByRef destList As V23.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer
            Dim oTemp As V30.CUserInfoCollection = Conv53to30.CUser.CreateCollection(sourceList, oAppOption)
            Return Conv30to23.CUser.MoveCollection(oTemp, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' The V3.0 stage receives Nothing as its destination. dest, passed ByVal, goes only to the
        ''' V2.3 stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V53.CUserInfo, _
                                           ByVal dest As V23.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As V23.CUserInfo
            Dim oTemp As V30.CUserInfo = Conv53to30.CUser.ConvertItem(source, Nothing, oAppOption)
            Return Conv30to23.CUser.ConvertItem(oTemp, dest)
        End Function

        ''' <summary>
        ''' Of the parameter converters here, only the user-setting conversion takes oAppOption. The
        ''' type and size counter conversions below chain the two stages without it.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V53.Parameter.CAuthUserSetting, _
                                                      ByRef dest As V23.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As V23.Parameter.CAuthUserSetting
            Dim oTemp As V30.Parameter.CAuthUserSetting
            Dim oDest30 As V30.Parameter.CAuthUserSetting = Nothing
            oTemp = Conv53to30.CUser.ConvertAuthUserSetting(source, oDest30, oAppOption)
            Return Conv30to23.CUser.ConvertAuthUserSetting(oTemp, dest)
        End Function

        ''' <summary>
        ''' Both counter methods start the V3.0 stage from a Nothing destination and pass the
        ''' caller's dest only to the V2.3 stage.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V53.Parameter.CTypeCounter, _
                                                  ByRef dest As V23.Parameter.CTypeCounter) As V23.Parameter.CTypeCounter
            Dim oTemp As V30.Parameter.CTypeCounter
            Dim oDest30 As V30.Parameter.CTypeCounter = Nothing
            oTemp = Conv53to30.CUser.ConvertTypeCounter(source, oDest30)
            Return Conv30to23.CUser.ConvertTypeCounter(oTemp, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V53.Parameter.CSizeCounter, _
                                                  ByRef dest As V23.Parameter.CSizeCounter) As V23.Parameter.CSizeCounter
            Dim oTemp As V30.Parameter.CSizeCounter
            Dim oDest30 As V30.Parameter.CSizeCounter = Nothing
            oTemp = Conv53to30.CUser.ConvertSizeCounter(source, oDest30)
            Return Conv30to23.CUser.ConvertSizeCounter(oTemp, dest)
        End Function
    End Class
End Namespace
