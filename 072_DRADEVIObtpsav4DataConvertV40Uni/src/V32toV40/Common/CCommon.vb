Option Strict On


Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports System

Namespace V32toV40.Common


    Public Class CCommon


        ''' <summary>
        ''' Maps each V32 edit flag to the V40 member of the same name. A value not listed leaves
        ''' the result at the V40 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag

            Dim _ReturnEditFlag As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Added
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Added
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Edited
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Edited
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.None
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.None
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotApply
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotApply
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.NotSupport
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotSupport
                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Restricited
                    _ReturnEditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Restricited
            End Select

            Return _ReturnEditFlag
        End Function

        ''' <summary>
        ''' An empty string gives False, and so does Nothing, which VB compares equal to "".
        ''' Otherwise CBool accepts "True" or "False" in any case and numeric text, where zero is
        ''' False. Any other text makes it throw InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function
    End Class


End Namespace
