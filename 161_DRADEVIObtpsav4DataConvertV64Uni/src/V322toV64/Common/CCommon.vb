' Holds shared helpers used by the V322toV64 converters to turn v322 values into v64 form. One
' maps the edit-flag enum between the two data models, and the other reads a text flag as a
' Boolean.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V322toV64.Common

    ''' <summary>
    ''' デバイス向けツール
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCommon

#Region "変換関連"
        ''' <summary>
        ''' Maps a v322 edit flag to the v64 member of the same name for Appended, Modified, Deleted
        ''' and Registered. Any other value falls to Case Else and returns enmEditFlag, which is
        ''' never assigned and so holds the v64 enum's default value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV322.Device.Common.CEnumDefine.EEditFlag) _
            As DataObjectV64.Device.Common.CEnumDefine.EEditFlag

            Dim enmEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                Case psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                Case psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                Case psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                Case psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                Case Else
                    Return enmEditFlag
            End Select

        End Function

        ''' <summary>
        ''' Reads a v322 text flag as a Boolean. An empty string yields False without calling CBool,
        ''' and so does Nothing, because VB string comparison treats the two alike. Otherwise CBool
        ''' parses the text: True or False words give that value, and any number gives False only
        ''' when it is zero. Text that is neither a Boolean word nor a number throws
        ''' InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)

        End Function
#End Region


    End Class

End Namespace
