' Converts user entries from the V42 user-auth model to the V32 one, forwarding each method to
' DataConvertV42.UnityToUnity.V42toV32.UserAuth.CUser. A caller can build a full V32 user
' collection at once with CreateCollection. It can also fill an existing collection from a start
' index with MoveCollection, whose result counts the users not moved. ConvertItem converts a
' single user. Separate methods convert the auth user setting, type counter and size counter
' parameters.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.T4C
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Namespace V42toV32.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Returns a newly built V32 user collection covering the whole source list.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection) As DataObjectV32.Device.UserAuth.CUserInfoCollection

            Dim destList As DataObjectV32.Device.UserAuth.CUserInfoCollection

            destList = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CUser.CreateCollection(sourceList)

            Return destList

        End Function

        ''' <summary>
        ''' リストの逐次移送処理
        ''' </summary>
        ''' <param name="sourceList">移送元リストオブジェクト</param>
        ''' <param name="destList">移送先リストオブジェクト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>移送出来なかった数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                                        ByRef destList As DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef and passed on ByRef, so a collection replaced by the delegated
            ' method shows up in the caller's variable. A nonzero return means some users from
            ' intStartIndex onward were not moved.
            Dim intRemaingCount As Integer = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

            Return intRemaingCount

        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike the parameter converters below. A new instance created by the
        ''' delegated method reaches the caller only through the return value.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, _
                                                     ByVal dest As DataObjectV32.Device.UserAuth.CUserInfo) As DataObjectV32.Device.UserAuth.CUserInfo

            Dim objResult As DataObjectV32.Device.UserAuth.CUserInfo = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CUser.ConvertItem(source, dest)

            Return objResult

        End Function

        ''' <summary>
        ''' Converts the auth user setting parameter into a ByRef V32 destination. The caller's
        ''' variable and the return value both reflect the delegated method's result.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting

            Dim objResult As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

            Return objResult

        End Function

        ''' <summary>
        ''' Converts the per-type counter of a user. The V42 input type matches the one taken by
        ''' CTrack.ConvertTypeCounter, but this one delegates to the user converter.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            Dim objResult As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CUser.ConvertTypeCounter(source, dest)

            Return objResult
        End Function
        ''' <summary>
        ''' Converts the per-size counter of a user in the same ByRef way, through the user-side
        ''' delegated method.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            Dim objResult As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter = DataConvertV42.UnityToUnity.V42toV32.UserAuth.CUser.ConvertSizeCounter(source, dest)

            Return objResult
        End Function

    End Class
End Namespace
