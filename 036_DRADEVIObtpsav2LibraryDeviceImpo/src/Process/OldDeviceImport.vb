' Dispatches imports of abbreviation entries and track information to device-specific importer
' classes and turns their results into one integer status. Each method replaces the caller's ByRef
' collection with a new one and lets the importer fill it. Both methods return 0 when the import
' succeeds with at least one item and 9 when it succeeds but yields nothing. Any other importer
' code is passed through unchanged, and any exception becomes -1. The two methods share no state
' and can be called in any order.
Option Strict Off

Imports System.Windows.Forms

Namespace Process

    Public Class OldDeviceImport

        'デバッグモード
        Public Enum enmConstDebugMode
            IsDebug
            IsNotDebug
        End Enum
        Public Const enmDebugMode = enmConstDebugMode.IsNotDebug      ' enmConstDebugMode.IsDebug /　enmConstDebugMode.IsNotDebug

        ''' <summary>
        ''' Matches strDeviceName exactly and case-sensitively, so "DI3510" reaches DI3510F and
        ''' "8050" reaches DI8050; only DI850, 8050 and TERRA are also given strUserName.
        ''' </summary>
        Public Function DataImport_Abbr(ByVal strDeviceName As String, ByVal strIPAddress As String, ByVal strUserName As String, ByVal strPassWord As String, ByRef objAbbrCollection As DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection, ByVal objAbbrRequestItems As DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info.CAbbrRequestItems, ByVal handle As IntPtr) As Integer

            Dim ret As Integer

            ' Assigned before the Try, so the caller holds a new, empty collection even when the
            ' name matches nothing or an importer throws.
            objAbbrCollection = New DRADEVIO.bt.psa.v2.DataObject.Device.Address.CAbbrCollection()

            Try
                ' With no matching case, no importer runs and ret keeps its default of 0. The
                ' collection stays empty, so an unknown name such as "XYZ" returns 9.
                Select Case strDeviceName
                    Case "PI3502"
                        ret = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Process.Device.PI3502.ImportAbbr(strIPAddress, strPassWord, objAbbrCollection, objAbbrRequestItems, handle)
                    Case "DI850"
                        ret = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Process.Device.DI850.ImportAbbr(strIPAddress, strUserName, strPassWord, objAbbrCollection, objAbbrRequestItems, handle)
                    Case "CN3101E"
                        ret = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Process.Device.CN3101E.ImportAbbr(strIPAddress, strPassWord, objAbbrCollection, objAbbrRequestItems, handle)
                    Case "CN3102Pro"
                        ret = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Process.Device.CN3102Pro.ImportAbbr(strIPAddress, strPassWord, objAbbrCollection, objAbbrRequestItems, handle)
                    Case "DI3510"
                        ret = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Process.Device.DI3510F.ImportAbbr(strIPAddress, strPassWord, objAbbrCollection, objAbbrRequestItems, handle)
                    Case "TSS2"
                        ret = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Process.Device.TSS2.ImportAbbr(strIPAddress, strPassWord, objAbbrCollection, objAbbrRequestItems, handle)
                    Case "ARMADA"
                        ret = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Process.Device.ARMADA.ImportAbbr(strIPAddress, strPassWord, objAbbrCollection, objAbbrRequestItems, handle)
                    Case "8050"
                        ret = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Process.Device.DI8050.ImportAbbr(strIPAddress, strUserName, strPassWord, objAbbrCollection, objAbbrRequestItems, handle)
                    Case "TERRA"
                        ret = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Process.Device.TERRA.ImportAbbr(strIPAddress, strUserName, strPassWord, objAbbrCollection, objAbbrRequestItems, handle)
                    Case "A4MFCS"
                        ret = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Process.Device.A4MFCS.ImportAbbr(strIPAddress, strPassWord, objAbbrCollection, objAbbrRequestItems, handle)
                    Case "NDL3S4S"
                        ret = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Process.Device.NDL3S4S.ImportAbbr(strIPAddress, strPassWord, objAbbrCollection, objAbbrRequestItems, handle)
                End Select

                ' An importer that reports 0 but adds no items is reported as 9, so 0 always means
                ' data was received.
                If ret = 0 Then
                    If objAbbrCollection.Count > 0 Then
                        Return 0
                    End If
                    Return 9    'データなし
                End If
                Return ret

            Catch ex As System.Exception
                ' The collection may already hold items added before the exception, so callers
                ' should check only the status here.
                Return -1
            End Try
        End Function


        ''' <summary>
        ''' Always calls the TERRA importer, whatever the device is, and passes no window handle.
        ''' </summary>
        Public Function DataImport_Track(ByVal strIPAddress As String, ByVal strUserName As String, ByVal strPassWord As String, ByRef objTrackInfoCollection As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal objTrackRequestItems As DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info.CTrackRequestItems) As Integer

            Dim ret As Integer

            Try
                ' Created inside the Try here, so if construction throws, the method returns -1
                ' and the caller's previous collection reference stays in place.
                objTrackInfoCollection = New DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection()

                ret = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Process.Device.TERRA.ImportTrack(strIPAddress, strUserName, strPassWord, objTrackInfoCollection, objTrackRequestItems)

                ' Same mapping as the abbreviation import: 0 with an empty collection becomes 9.
                If ret = 0 Then
                    If objTrackInfoCollection.Count > 0 Then
                        Return 0
                    End If
                    Return 9    'データなし
                End If

                Return ret
            Catch ex As System.Exception
                ' Any exception from the importer is returned as -1, so the caller cannot tell
                ' what failed.
                Return -1
            End Try
        End Function

    End Class

End Namespace
