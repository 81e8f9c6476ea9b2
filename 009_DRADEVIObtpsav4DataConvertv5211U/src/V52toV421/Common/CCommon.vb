' Passes an edit flag through unchanged for its seven listed values.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common

Namespace V52toV421.Common
    Public Class CCommon


        ''' <summary>
        ''' Each listed member is returned as itself. Any other value matches no Case, so the
        ''' function ends without a Return and yields the enum's default value, zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return CEnumDefine.EEditFlag.Modified

                Case CEnumDefine.EEditFlag.Appended
                    Return CEnumDefine.EEditFlag.Appended

                Case CEnumDefine.EEditFlag.Deleted
                    Return CEnumDefine.EEditFlag.Deleted

                Case CEnumDefine.EEditFlag.Registered
                    Return CEnumDefine.EEditFlag.Registered

                Case CEnumDefine.EEditFlag.NotRegistered
                    Return CEnumDefine.EEditFlag.NotRegistered

                Case CEnumDefine.EEditFlag.OnError
                    Return CEnumDefine.EEditFlag.OnError

                Case CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CEnumDefine.EEditFlag.OnErrorDuplicate


            End Select
        End Function

    End Class
End Namespace
