Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace V34toV41.Common
    ''' <summary>
    ''' Shared helpers for converting V34 values into V41 values.
    ''' </summary>
    Public Class CCommon
#Region "GetEditFlag 編集区分変換"
        ''' <summary>
        ''' Maps each V34 edit flag to the V41 member of the same name. A value that matches no case
        ''' returns the V41 enum's zero value, because iEditFlag is then never assigned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

            Dim iEditFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NoChange
                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NoChange

                Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.None
                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.None

                Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Add
                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Add

                Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Edit
                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Edit

                Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Delete
                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Delete

                Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.SystemDelete
                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.SystemDelete

                Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.EditDelete
                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.EditDelete

            End Select

            Return iEditFlag

        End Function
#End Region

        ''' <summary>
        ''' Turns a stored flag string into a Boolean. Nothing and "" both give False, because VB
        ''' treats Nothing as equal to an empty string. Other text goes through CBool. "True" and
        ''' "False" in any case convert, and so do numeric strings ("0" is False, "1" is True).
        ''' Anything else throws InvalidCastException.
        ''' </summary>
        Public Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If (strParam = "") Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
    End Class
End Namespace
