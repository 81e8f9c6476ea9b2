' Converts 5.2 user records, their collection, the authenticated-user setting, and the type and
' size counters to 2.0 through the 5.2 to 3.0, 3.0 to 2.3 and 2.3 to 2.0 converters, run in that
' order. The application options are passed only to the first step, and only by the collection,
' item and user-setting methods. CreateCollection returns a 2.0 collection, while MoveCollection
' converts to a 2.3 collection and lets the 2.3 to 2.0 converter move it into a list owned by the
' caller. The caller's dest or destList reaches only the last step.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v52toV20.UserAuth

    Public Class CUser

#Region "From Unity to Unity Version"

#Region "Convert To v2.0 CUserInfoCollection"
        ''' <summary>
        ''' oAppOption goes only to the 5.2 to 3.0 step. The later steps work only from the
        ''' collection they receive.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
            Dim patternV52 = sourceList
            Dim dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CUser.CreateCollection(patternV52, oAppOption)
            Dim dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(dtoV30)
            Dim dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(dtoV23)
            Return dtoV20

        End Function
#End Region

#Region "Convert To v2.0 CUserInfoCollection"
        ''' <summary>
        ''' Builds the full 2.3 collection first, with the same two steps as CreateCollection. It
        ''' then returns the integer reported by the 2.3 to 2.0 MoveCollection, which writes into
        ''' destList from intStartIndex.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim patternV52 = sourceList
            Dim dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CUser.CreateCollection(patternV52, oAppOption)
            Dim dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(dtoV30)
            Dim intMove As Integer = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(dtoV23, destList, intStartIndex)
            Return intMove
        End Function
#End Region

#Region "Convert To v2.0 CUserInfo"
        ''' <summary>
        ''' dest is ByVal, so the caller sees the 2.0 user only through the return value. The 3.0
        ''' and 2.3 steps are called with Nothing as their targets.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
            Dim patternV52 = source
            Dim dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CUser.ConvertItem(patternV52, Nothing, oAppOption)
            Dim dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(dtoV30, Nothing)
            Dim dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(dtoV23, dest)
            Return dtoV20
        End Function
#End Region
#Region "Convert To Unity 2.0 CAuthUserSetting"
        ''' <summary>
        ''' The 5.2 to 3.0 step is called with a Nothing target and the options, and its result
        ''' feeds the 3.0 to 2.3 step. dest is not created here when it is Nothing.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

            '  Convert from version 5.2 to version 3.0
            Dim patternV52 As CAuthUserSetting = source
            Dim dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CUser.ConvertAuthUserSetting(patternV52, Nothing, oAppOption)
            '  Convert from version 3.0 to version 2.3
            Dim dtoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(dtoV30, dtoV23)
            '  Convert from version 2.3 to version 2.0 (dest)
            Dim dtoV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(dtoV23, dest)
            Return dtoV20

        End Function
#End Region

#Region "Convert To Unity 2.0 CTypeCounter"
        ''' <summary>
        ''' Calls the user converters' ConvertTypeCounter at each step. This is separate from the
        ''' tracking converters' method of the same name, which takes the same 5.2 type.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            '  Convert from version 5.2 to version 3.0
            Dim patternV52 As CTypeCounter = source
            Dim dtoV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CUser.ConvertTypeCounter(patternV52, dtoV30)
            '  Convert from version 3.0 to version 2.3
            Dim dtoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(dtoV30, dtoV23)
            '  Convert from version 2.3 to version 2.0 (dest)
            Dim dtoV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = Nothing
            dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(dtoV23, dest)
            Return dtoV20

        End Function
#End Region

#Region "Convert To Unity 2.0 CSizeCounter "

        ''' <summary>
        ''' Runs the same three-step chain on the size counter, with no options needed and the
        ''' caller's dest used only at the last step.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            '  Convert from version 5.2 to version 3.0
            Dim patternV52 As CSizeCounter = source
            Dim dtoV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CUser.ConvertSizeCounter(patternV52, dtoV30)
            '  Convert from version 3.0 to version 2.3
            Dim dtoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(dtoV30, dtoV23)
            '  Convert from version 2.3 to version 2.0 (dest)
            Dim dtoV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = Nothing
            dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(dtoV23, dest)
            Return dtoV20

        End Function
#End Region

#End Region


    End Class

End Namespace
