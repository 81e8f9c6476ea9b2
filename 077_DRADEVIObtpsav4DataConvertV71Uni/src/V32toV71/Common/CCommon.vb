' Shared conversion helpers called by the V32-to-V71 converters: one maps a V32 edit flag to the
' V71 flag of the same name, the other turns a stored text flag into a Boolean.
Imports INFRAME = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV71.Common

    Public Class CCommon
        Public Sub New()
            MyBase.New()
        End Sub

#Region "コンバート処理"
        ''' <summary>
        ''' ユーザー編集種別を変換します
        ''' </summary>
        ''' <param name="objEditFlag">変換元</param>
        ''' <value>変換先</value>
        ''' <remarks></remarks>
        Public Shared Function GetEditFlag(ByVal objEditFlag As INFRAME.Device.Common.CEnumDefine.EEditFlag) As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven V32 values maps one to one by name; a value outside these cases
            ' falls out of the Select, and the function then returns the V71 enum's default value.
            Select Case objEditFlag
                Case INFRAME.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                Case INFRAME.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                Case INFRAME.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case INFRAME.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                Case INFRAME.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case INFRAME.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnError
                Case INFRAME.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

        End Function

        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' Empty text gives False without reaching CBool. Any other text goes to CBool, which
            ' accepts "True"/"False" in any case or a number (zero is False, "1" is True) and
            ' throws InvalidCastException for other text.
            If "" = strParam Then
                Return False
            End If
            Return CBool(strParam)

        End Function

#End Region

    End Class

End Namespace
