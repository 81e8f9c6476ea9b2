' Shared helpers for the V34-to-V41 converters, such as CAuthSetting. GetEditFlag maps a V34
' edit-flag value onto the V41 enum member with the same name, and ChengeBoolean turns the V34
' text flags into Booleans; neither keeps any state.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Namespace V34toV41.Common
    Public Class CCommon
#Region "GetEditFlag 編集区分変換"
        ''' <summary>
        ''' Each listed V34 member returns its same-named V41 member through an early Return. A
        ''' value that matches no case leaves the Select and returns iEditFlag, which no executed
        ''' statement has set, so the result is the V41 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

            Dim iEditFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered

                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered

                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended

                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified

                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted

                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted

                    iEditFlag = bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted

            End Select

            Return iEditFlag

        End Function
#End Region

        ''' <summary>
        ''' Empty text gives False, and so does Nothing, because VB string equality treats Nothing
        ''' as equal to "". Anything else goes through CBool: "True" or "1" give True, "False" or
        ''' "0" give False, and text that is neither a Boolean word nor a number raises
        ''' InvalidCastException.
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
