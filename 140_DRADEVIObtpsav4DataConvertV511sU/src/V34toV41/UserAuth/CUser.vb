' Exposes V34-to-V4.1 conversions for user information. Each public function passes its arguments
' unchanged to the same-named function of DataConvertV41.UnityToUnity.V34toV41.UserAuth.CUser and
' returns that result, so the field mapping is done there. CreateCollection yields a new V4.1
' CUserInfoCollection, and MoveCollection fills an existing one starting at intStartIndex and
' returns a count. The remaining functions convert single objects: CUserInfo, CAuthUserSetting and
' the two counters. No state is kept here, so the calls can be made in any order.
Imports DataObjectOld34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DataObjectNew411 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports ParameterObjectOld34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports ParameterObjectNew411 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter


Namespace V34toV41.UserAuth

    ''' <summary>
    ''' CUserInfoを変換する関数を提供するクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region "関数"

        ''' <summary>
        ''' CUserInfoCollectionを作成する関数です。
        ''' </summary>
        ''' <param name="sourceList">作成元のプロパティ配列</param>
        ''' <returns>作成したプロパティ配列</returns>
        ''' <remarks>編集フラグは全て[01:新規]に変換されます。</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectOld34.CUserInfoCollection) As DataObjectNew411.CUserInfoCollection
            Dim result As DataObjectNew411.CUserInfoCollection = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CUser.CreateCollection(sourceList)
            Return result
        End Function

        ''' <summary>
        ''' CUserInfoCollectionのアイテムを移動する関数です。<BR/>
        ''' 基本的にプロパティは同名であることを前提にしています。
        ''' </summary>
        ''' <param name="sourceList">作成元のプロパティ配列</param>
        ''' <param name="destList">作成先のプロパティ配列</param>
        ''' <param name="intStartIndex">作成元のプロパティ開始インデックス</param>
        ''' <returns>作成したプロパティの個数</returns>
        ''' <remarks>編集フラグは全て[01:新規]に変換されます。</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectOld34.CUserInfoCollection, ByRef destList As DataObjectNew411.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The returned Integer is the delegate's count unchanged. intStartIndex is not checked
            ' here, so range handling is left to the delegate.
            Dim result As Integer = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
            Return result
        End Function

        ''' <summary>
        ''' 1つのプロパティの内容を固有のV34のクラスから固有のV41のクラスにコピーする関数です。
        ''' プロパティは同名であることを前提にしています。
        ''' </summary>
        ''' <param name="source">変換元のインスタンス</param>
        ''' <param name="dest">変換先のインスタンス</param>
        ''' <returns>変換後のインスタンス</returns>
        ''' <remarks>編集フラグは全て[01:新規]に変換されます。</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectOld34.CUserInfo, ByVal dest As DataObjectNew411.CUserInfo) As DataObjectNew411.CUserInfo
            ' dest is ByVal here, so a new CUserInfo created downstream will not replace the
            ' caller's variable; read the returned instance instead.
            Dim result As DataObjectNew411.CUserInfo = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CUser.ConvertItem(source, dest)
            Return result
        End Function

        ''' <summary>
        ''' AuthUserSettingの項目をコピーする関数です。
        ''' </summary>
        ''' <param name="source">変換元のインスタンス</param>
        ''' <param name="dest">変換先のインスタンス</param>
        ''' <returns>変換後のインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As ParameterObjectOld34.CAuthUserSetting, ByRef dest As ParameterObjectNew411.CAuthUserSetting) As ParameterObjectNew411.CAuthUserSetting
            ' dest is ByRef, so the caller's variable can take an instance created further down
            ' the chain.
            Dim result As ParameterObjectNew411.CAuthUserSetting = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
            Return result
        End Function

        ''' <summary>
        ''' Counter conversion with the same ByRef forwarding. CTrack has a function of the same
        ''' shape that calls CTrack's delegate instead.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As ParameterObjectOld34.CTypeCounter, ByRef dest As ParameterObjectNew411.CTypeCounter) As ParameterObjectNew411.CTypeCounter
            Dim result As ParameterObjectNew411.CTypeCounter = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CUser.ConvertTypeCounter(source, dest)
            Return result
        End Function

        ''' <summary>
        ''' Size-counter counterpart of ConvertTypeCounter, forwarding to CUser's delegate with dest
        ''' ByRef.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As ParameterObjectOld34.CSizeCounter, ByRef dest As ParameterObjectNew411.CSizeCounter) As ParameterObjectNew411.CSizeCounter
            Dim result As ParameterObjectNew411.CSizeCounter = DataConvertV41.UnityToUnity.V34toV41.UserAuth.CUser.ConvertSizeCounter(source, dest)
            Return result
        End Function
#End Region
    End Class
End Namespace
