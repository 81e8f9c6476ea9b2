' Maps an edit-state flag from the source enumeration to the target enumeration member of the same
' name.
Imports KOAXCommon = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V52toV422.Common

    Public Class CCommon

        ''' <summary>
        ''' EditFlagを取得する
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <remarks></remarks>

        Public Shared Function GetEditFlag(ByVal objEditFlag As KOAXCommon.CEnumDefine.EEditFlag) As KOAXCommon.CEnumDefine.EEditFlag

            ' Each of the seven named members maps one to one: Modified, Appended, Deleted,
            ' Registered, NotRegistered, OnError and OnErrorDuplicate. Any other value leaves the
            ' Select without a Return, so the function yields the enum type's default value, zero.
            Select Case objEditFlag

                Case KOAXCommon.CEnumDefine.EEditFlag.Modified

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified

                Case KOAXCommon.CEnumDefine.EEditFlag.Appended

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended

                Case KOAXCommon.CEnumDefine.EEditFlag.Deleted

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted

                Case KOAXCommon.CEnumDefine.EEditFlag.Registered

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered

                Case KOAXCommon.CEnumDefine.EEditFlag.NotRegistered

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                Case KOAXCommon.CEnumDefine.EEditFlag.OnError

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError

                Case KOAXCommon.CEnumDefine.EEditFlag.OnErrorDuplicate

                    Return DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate


            End Select

        End Function

    End Class

End Namespace
