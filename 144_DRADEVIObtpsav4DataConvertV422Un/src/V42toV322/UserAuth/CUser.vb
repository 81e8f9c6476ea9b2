' Converts user entries from the V42 user-auth model to the V322 one, delegating each call to
' DataConvertV42.UnityToUnity.V42toV322.UserAuth.CUser. The methods match the V32 user converter
' in name and parameters; only the destination types and target namespace differ. The class keeps
' no state, so a caller may build a collection in one call, or move items step by step from a
' start index and check the count left unmoved.
Namespace V42toV322.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Builds a new V322 user collection from the whole V42 source list.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection) As DataObjectV322.Device.UserAuth.CUserInfoCollection

            Dim destList As DataObjectV322.Device.UserAuth.CUserInfoCollection

            destList = DataConvertV42.UnityToUnity.V42toV322.UserAuth.CUser.CreateCollection(sourceList)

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
                                                        ByRef destList As DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef, so a new collection assigned by the delegated method replaces the
            ' caller's. A nonzero result means some users from intStartIndex onward were not moved
            ' into the V322 list.
            Dim intRemaingCount As Integer = DataConvertV42.UnityToUnity.V42toV322.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

            Return intRemaingCount

        End Function

        ''' <summary>
        ''' dest is ByVal, so only the returned object carries a replacement instance back to the
        ''' caller.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, _
                                                     ByVal dest As DataObjectV322.Device.UserAuth.CUserInfo) As DataObjectV322.Device.UserAuth.CUserInfo

            Dim objResult As DataObjectV322.Device.UserAuth.CUserInfo = DataConvertV42.UnityToUnity.V42toV322.UserAuth.CUser.ConvertItem(source, dest)

            Return objResult

        End Function

        ''' <summary>
        ''' Converts the auth user setting into a V322 destination passed ByRef. Any instance the
        ''' delegated method substitutes is visible to the caller.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting

            Dim objResult As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting = DataConvertV42.UnityToUnity.V42toV322.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

            Return objResult

        End Function

        ''' <summary>
        ''' Converts the per-type counter to its V322 form through the V42toV322 delegated method.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            Dim objResult As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter = DataConvertV42.UnityToUnity.V42toV322.UserAuth.CUser.ConvertTypeCounter(source, dest)

            Return objResult
        End Function

        ''' <summary>
        ''' Converts the per-size counter to its V322 form, returning the delegated method's result
        ''' unchanged.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            Dim objResult As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter = DataConvertV42.UnityToUnity.V42toV322.UserAuth.CUser.ConvertSizeCounter(source, dest)

            Return objResult
        End Function

    End Class
End Namespace
