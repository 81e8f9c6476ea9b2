Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Namespace V23toV30.UserAuth


    ''' <summary>
    ''' ConverterV30 "V2.3-V3.0 User Authentication Setting"
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' [Static Method] Create Collection
        ''' </summary>
        ''' <param name="sourceList">Source List</param>
        ''' <returns>Destination List</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection) _
                                                As DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' This builds a new V3.0 user collection from the V2.3 one. All the work is done by
            ' the V3.0 converter, and this method only gives it a path under the V345 namespace.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function


        ''' <summary>
        ''' [Static Method] Converter"Convert ListProperty Member Object"
        ''' </summary>
        ''' <param name="sourceList">Old List</param>
        ''' <param name="destList">New List</param>
        ''' <returns>Last Move Index</returns>
        ''' <remarks>
        ''' The old version is "Device.UserAuth.CUserInfoCollection"
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As DataObjectV30.Device.UserAuth.CUserInfoCollection _
                                              , ByVal intStartIndex As Integer) _
                                              As Integer

            ' destList is ByRef, and intStartIndex is forwarded as given. The start index and the
            ' returned last moved index mean whatever the V3.0 converter defines, because this
            ' wrapper adds no offset.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' [Static Method] Converter "Convert Item"
        ''' </summary>
        ''' <param name="source">Old Unity</param>
        ''' <returns>New Unity</returns>
        ''' <remarks>
        ''' The old version is "Device.UserAuth.CUserInfo"
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo _
                                           , ByVal dest As DataObjectV30.Device.UserAuth.CUserInfo) _
                                           As DataObjectV30.Device.UserAuth.CUserInfo

            ' Unlike the other methods here, dest is ByVal. If the V3.0 converter replaces the
            ' object, the caller's variable still refers to the old one, so callers must use the
            ' return value.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' [Static Method] Converter"Convert ListProperty Member Object"
        ''' </summary>
        ''' <param name="source">Old Unity  CAuthUserSetting</param>
        ''' <returns>New Unity CAuthUserSetting</returns>
        ''' <remarks>
        ''' The old version is "Device.UserAuth.Parameter.CAuthUserSetting"
        ''' </remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                      As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            ' This passes the per-user authentication parameters through. Their mapping rules are
            ' in the V3.0 converter.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' [Static Method] Converter"Convert ListProperty Member Object"
        ''' </summary>
        ''' <param name="source">Old Unity  CTypeCount</param>
        ''' <returns>New Unity  CTypeCount</returns>
        ''' <remarks>
        ''' The old version is "Device.UserAuth.Parameter.CTypeCount"
        ''' </remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' CTrack has methods with the same name and types that forward to its own V3.0
            ' counterpart. A change to counter mapping may need to be checked on both paths.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' [Static Method] Converter"Convert ListProperty Member Object"
        ''' </summary>
        ''' <param name="source">Old Unity  CSizeCount</param>
        ''' <returns>New Unity  CSizeCount</returns>
        ''' <remarks>
        ''' The old version is "Device.UserAuth.Parameter.CSizeCount"
        ''' </remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' The size counter follows the same pass-through pattern as the type counter above,
            ' with the same caveat about CTrack.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function


    End Class
End Namespace
