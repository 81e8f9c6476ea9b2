' Translates the V53 edit-state enumeration into the V422 one, member by member, by matching
' names.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V53toV422.Common
    Public Class CCommon

        '''------------------------------------------------------------------------------
        ''' <summary>
        '''     エディットフラグの変換を行う</summary>
        ''' <param name="objEditFlag">
        '''     エディットフラグ</param>
        ''' <returns>
        '''     変換後のエディットフラグ</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' </history>
        '''------------------------------------------------------------------------------
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As DataObjectV422.Device.Common.CEnumDefine.EEditFlag

            '初期化
            GetEditFlag = Nothing

            ' Each of the seven recognised V53 members returns the V422 member with the same name.
            ' Because the mapping goes by name and not by numeric value, the two enums may number
            ' their members differently without breaking it.
            Select Case objEditFlag
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' Any other value falls through here, and the function returns the value set at
                ' its start. For an enum, Nothing is its zero value, so an unmatched flag yields
                ' that value silently rather than raising an error.
                Case Else
            End Select
        End Function

    End Class
End Namespace
