' Converts CAbbr address entries from DataObjectV41 objects into DataObjectV40 objects. Every
' public method forwards its arguments unchanged to the class of the same name in
' DataConvertV41.UnityToUnity.V41toV40.Address and returns that class's result as it is. This
' applies to collection creation, collection moving, single-item conversion and both Convert
' overloads. The class keeps no state and needs no particular call order. Two private helpers
' classify a source entry's send mode and turn flag text into a Boolean.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address

Namespace V41toV40.Address

    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection) As CAbbrCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList and intStartIndex go through untouched, and the Integer returned is the
        ''' delegate's result. destList is ByRef, so the caller's own collection variable is what
        ''' gets handed on.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Returns False only for the INTERNET_FAX, SCAN_TO_OTHER and IMAGE_PANA send modes and
        ''' True for every other value. For example, an entry whose WhatIsMySendMode gives FAX
        ''' yields True. source must not be Nothing, because its method is called directly.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode()

                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.INTERNET_FAX, _
                        DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.SCAN_TO_OTHER, _
                        DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.IMAGE_PANA
                    Return False

                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.FAX, _
                        DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.PSW_SVR, _
                        DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.NCP, _
                        DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.HDD_BOX, _
                        DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.SendModeType.V_MAIL
                    Return True

                ' Any SendModeType value not named in the two lists above is treated the same as
                ' the enabled group.
                Case Else
                    Return True

            End Select
        End Function

        ''' <summary>
        ''' CAbbr のコピー
        ''' </summary>
        ''' <param name="source">コピー元のCAbbr</param>
        ''' <param name="dest">コピー先のCAbbr</param>
        ''' <remarks>変換元は変換先にコピーされる</remarks>
        Public Shared Function ConvertItem _
        (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr
            ' source and the ByRef dest are passed straight through, so the copied V40 entry is
            ' whatever the UnityToUnity ConvertItem returns.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' An empty string maps to False before CBool is tried. So does Nothing, because VB's =
        ''' operator treats Nothing as equal to "". Other text goes through CBool, so "True" or
        ''' "false" in any letter case converts, numeric text converts too ("0" gives False, "1"
        ''' gives True), and anything else raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                ChengeBoolean = False
            Else
                ChengeBoolean = CBool(strParam)
            End If
        End Function

#Region "変換処理"

        ''' <summary>
        ''' Both Convert overloads forward to the matching overload in UnityToUnity. This one takes
        ''' the whole V41 collection and returns the V40 collection produced there.
        ''' </summary>
        Public Shared Function Convert _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV40.Device.Address.CAbbrCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Address.CAbbr.Convert(sourceList)

        End Function

        Public Shared Function Convert _
        (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As DataObjectV40.Device.Address.CAbbr

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Address.CAbbr.Convert(source)

        End Function

#End Region

    End Class

End Namespace
