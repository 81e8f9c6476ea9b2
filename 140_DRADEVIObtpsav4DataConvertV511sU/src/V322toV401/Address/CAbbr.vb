' Converts address-book abbreviation entries and their collections from V322 to V401. Each public
' call is forwarded unchanged to the CAbbr class under
' DataConvertV401.UnityToUnity.V322toV401.Address. The class holds no state. Besides the
' forwarding methods, it has a private check that classifies a V322 entry's send mode as enabled
' or not.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V322toV401.Address
    Public Class CAbbr

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbrCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.Address.CAbbr.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V322.Device.Address.CAbbrCollection _
                                              , ByRef destList As V401.Device.Address.CAbbrCollection _
                                              , ByVal intStartIndex As Integer) As Integer

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByRef, so the delegate may replace the caller's V401 object. The returned object
        ''' is what the delegate hands back.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V322.Device.Address.CAbbr _
                                                    , ByRef dest As V401.Device.Address.CAbbr) As V401.Device.Address.CAbbr
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Decides whether an entry's send mode, read from WhatIsMySendMode, counts as enabled.
        ''' Only ParameterError, NotSend and Fax give False; for example, Email gives True.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbr) As Boolean

            Dim boolIsEnableSendMode As Boolean = True

            Dim enmSendMode As V322.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()
            Select Case enmSendMode
                Case V322.Device.Common.CEnumDefine.SendModeType.ParameterError, _
                     V322.Device.Common.CEnumDefine.SendModeType.NotSend, _
                     V322.Device.Common.CEnumDefine.SendModeType.Fax
                    boolIsEnableSendMode = False

                Case V322.Device.Common.CEnumDefine.SendModeType.Copy, _
                     V322.Device.Common.CEnumDefine.SendModeType.Scan, _
                     V322.Device.Common.CEnumDefine.SendModeType.UserBox, _
                     V322.Device.Common.CEnumDefine.SendModeType.Email, _
                     V322.Device.Common.CEnumDefine.SendModeType.PrivateUserBox
                    boolIsEnableSendMode = True

                ' Send modes not listed fall through to True, the same result as the explicit
                ' enabled case. A new enum value is therefore treated as enabled unless it is
                ' added to the first case.
                Case Else
                    boolIsEnableSendMode = True

            End Select

            Return boolIsEnableSendMode
        End Function

    End Class
End Namespace
