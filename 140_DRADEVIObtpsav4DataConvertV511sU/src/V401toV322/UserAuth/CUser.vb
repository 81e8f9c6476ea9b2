' Converts user authentication user data from V401 objects to V322 ones, which live under
' psa.v4.DataObjectV322 rather than the psa.v3 namespace used by the V32 converters. It mirrors
' V401toV32.UserAuth.CUser member for member, but every method forwards unchanged to
' DataConvertV401.UnityToUnity.V401toV322.UserAuth.CUser instead. Callers choose the target
' version by the namespace they call, and neither CUser class holds any fields, so the two share
' no state.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V401toV322.UserAuth

    Public Class CUser

        Public Shared Function CreateCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection) _
        As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection
            ' Only the source is passed; the returned V322 user collection is built by the
            ' delegated method.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV322.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' コレクションをコピーする
        ''' </summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <param name="destList">コピー先コレクション</param>
        ''' <param name="intStartIndex">コピー開始元のインデックス位置</param>
        ''' <returns>コピーした件数</returns>
        Public Shared Function MoveCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer) As Integer
            ' CInt leaves intStartIndex unchanged. destList is ByRef, so a collection assigned by
            ' a ByRef delegated method replaces the caller's variable. The Integer result is
            ' passed back as is.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV322.UserAuth.CUser.MoveCollection(sourceList, destList, CInt(intStartIndex))
        End Function

        Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo, _
        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo
            ' dest is ByVal here, unlike the ByRef dest of the setting and counter converters. A
            ' new object made by the delegated method reaches the caller only through the return
            ' value.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV322.UserAuth.CUser.ConvertItem(source, _
            dest)
        End Function
        '---------------------------------------------------------------------------
        '   概要    :   CAuthUserSettingクラスを変換
        '---------------------------------------------------------------------------
        Overloads Shared Function ConvertAuthUserSetting( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
            ' With no access modifier this is Public. dest is ByRef, so a replacement assigned by
            ' a ByRef delegated method also reaches the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV322.UserAuth.CUser.ConvertAuthUserSetting(source, _
            dest)
        End Function

        '---------------------------------------------------------------------------
        '   概要    :   CTypeCounterクラスを変換
        '   引数    :   source - DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
        '   戻り    :   DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
        '---------------------------------------------------------------------------
        Overloads Shared Function ConvertTypeCounter( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            ' Forwards to the V401toV322 counter conversion, so the result is the V322
            ' CTypeCounter, not the psa.v3 V32 one.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV322.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        '---------------------------------------------------------------------------
        '   概要    :   CSizeCounterクラスを変換
        '   引数    :   source - DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
        '   戻り    :   DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
        '---------------------------------------------------------------------------
        Overloads Shared Function ConvertSizeCounter( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            ' Same as ConvertTypeCounter, for the V322 size counter, with dest passed ByRef.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV322.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class

End Namespace
