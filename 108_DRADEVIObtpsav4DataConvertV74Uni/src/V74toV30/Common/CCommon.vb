' Translates the V74 edit-state flag into the V30 flag with the same member name, using one Select
' Case branch per member; the authentication-setting converter imports this class.
#Region "using"

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag


#End Region

Namespace V74toV30.Common

    ''' <summary>
    ''' V30へのデータコンバート
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

#Region "V30へのデータコンバート"

#Region "機器操作"

#Region "共通"

        ''' <summary>
        ''' 編集状態区分を変換
        ''' </summary>
        ''' <param name="objEditFlag">編集状態区分列挙定数</param>
        ''' <returns>編集状態区分列挙定数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag

            ' Seven members are mapped: Modified, Appended, Deleted, Registered, NotRegistered,
            ' OnError and OnErrorDuplicate. Any other value matches no Case and reaches End
            ' Function without a Return, so the function returns the V30 enum's default value of
            ' zero instead of raising an error.
            Select Case objEditFlag

                Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified

                Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended

                Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered

                Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnError

                Case bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate

            End Select

        End Function

#End Region

#End Region

#End Region

    End Class

End Namespace
