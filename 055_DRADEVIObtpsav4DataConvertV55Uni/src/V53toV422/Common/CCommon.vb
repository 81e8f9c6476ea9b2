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

            ' Maps each edit flag to the member of the older enum with the same name. A value not
            ' listed here falls to Case Else, and the function then returns its initial Nothing.
            ' For an enum that is the default zero value, not an error.
            Select Case objEditFlag
                ' A member added to the newer enum needs its own case here, or it will come out as
                ' that default value without any warning.
                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Add

                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Add

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.None

                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.None

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Update

                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Update

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Delete

                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Delete

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.AdvancedAdd

                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.AdvancedAdd

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.AdvancedUpdate

                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.AdvancedUpdate

                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.AdvancedDelete

                    Return DataObjectV422.Device.Common.CEnumDefine.EEditFlag.AdvancedDelete

                Case Else
            End Select
        End Function

    End Class
End Namespace
