' Maps 2.3 edit flags to 5.3 ones and turns 2.3 backup string values into Booleans. Unlike the
' other V23toV53 converters, the edit flag mapping is done here directly, with no 3.0
' intermediate.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace V23toV53.Common

    Public Class CCommon

        ''' <summary>
        ''' Enum値の名前変更の際にCastしてもINTキャストが失敗するのでMethodで吸収すること
        ''' </summary>
        ''' <param name="objEditFlag"></param>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Matching by name rather than casting the number keeps the result independent of the
            ' two enums' underlying values. A value not listed below reaches no Return, so the
            ' function yields the 5.3 enum's zero value.
            Select Case objEditFlag
                ' Seven flags are mapped one-to-one by name: Modified, Appended, Deleted,
                ' Registered, NotRegistered, OnError and OnErrorDuplicate.
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v2.DataObjectV23.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' 2.3Backupの0/1を100番台正論理へ変換する
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Nothing compares equal to "" in VB, so a missing value gives False instead of the
            ' exception CBool raises on empty text.
            If strParam = "" Then
                Return False
            Else
                ' CBool gives False for "0" and True for "1" or any other nonzero number. It also
                ' accepts True/False text and throws InvalidCastException on anything else.
                Return CBool(strParam)
            End If

        End Function

    End Class
End Namespace
