' Stores four device status values as strings behind read/write properties, each field starting
' empty. Copy makes a blank instance and passes it to CopyToObject, which copies the four values.
' Equals compares them in the same order and stops at the first mismatch. BaseOID returns a fixed
' OID string that is neither copied nor compared.
Namespace Device.Info.Parameter
    'Summary: CStatusInfo
    'Inherits: NA 
    'Imports: NA 
    'Interfaces: NA 

    Public Class CStatusInfo

        '----------------------------------------------------------------------
        'Member variable:   OID  
        '----------------------------------------------------------------------
        Private myDevicePrinterStatus As String = ""            'Status of printer modules
        ''' <summary>
        ''' Status values are opaque text here; no code in this class parses or checks them.
        ''' </summary>
        Private myDeviceOtherStatus As String = ""              'Status of other modules
        Private myDeviceNetworkStatus As String = ""            'Status of network modules
        Private myDeviceDiskStatus As String = ""               'Status of disk modules

        '----------------------------------------------------------------------
        'Member variable:   OID of  
        '----------------------------------------------------------------------
        Public ReadOnly Property BaseOID() As String
            Get
                ' This literal differs from the one the counter classes return; it is built on
                ' each call and has no field.
                Return "1.3.6.1.2.1.25"
            End Get
        End Property

        '====================================================================================
        ' property accessor
        '====================================================================================
        ' for read and write
        Public Property DevicePrinterStatus() As String
            Get
                ' Setters keep whatever they receive, Nothing included, which affects Equals as
                ' noted there.
                Return myDevicePrinterStatus
            End Get
            Set(ByVal Value As String)
                myDevicePrinterStatus = Value
            End Set
        End Property
        Public Property DeviceOtherStatus() As String
            Get
                Return myDeviceOtherStatus
            End Get
            Set(ByVal Value As String)
                myDeviceOtherStatus = Value
            End Set
        End Property
        Public Property DeviceNetworkStatus() As String
            Get
                Return myDeviceNetworkStatus
            End Get
            Set(ByVal Value As String)
                myDeviceNetworkStatus = Value
            End Set
        End Property
        Public Property DeviceDiskStatus() As String
            Get
                Return myDeviceDiskStatus
            End Get
            Set(ByVal Value As String)
                myDeviceDiskStatus = Value
            End Set
        End Property

        '====================================================================================
        ' class method
        '====================================================================================
        Public Function Copy() As CStatusInfo

            ' The blank instance's empty fields are all overwritten, so the copy holds only this
            ' instance's status values.
            Dim info As New CStatusInfo
            Copy = CopyToObject(info)

        End Function

        ''' <summary>
        ''' Writes the four values into objInfo through its setters and returns objInfo; strings are
        ''' immutable, so sharing them keeps the objects independent.
        ''' </summary>
        Public Function CopyToObject(ByVal objInfo As CStatusInfo) As CStatusInfo

            With objInfo
                .DevicePrinterStatus = myDevicePrinterStatus
                .DeviceOtherStatus = myDeviceOtherStatus
                .DeviceNetworkStatus = myDeviceNetworkStatus
                .DeviceDiskStatus = myDeviceDiskStatus
            End With
            CopyToObject = objInfo

        End Function

        ''' <summary>
        ''' True only when all four status strings match ordinally and case-sensitively; objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStatusInfo) As Boolean

            With objInfo
                ' Equals runs on objInfo's string, so Nothing there raises NullReferenceException,
                ' while Nothing in this instance just returns False.
                If .DevicePrinterStatus.Equals(DevicePrinterStatus) = False Then
                    Equals = False
                    Exit Function
                End If
                If .DeviceOtherStatus.Equals(DeviceOtherStatus) = False Then
                    Equals = False
                    Exit Function
                End If
                If .DeviceNetworkStatus.Equals(DeviceNetworkStatus) = False Then
                    Equals = False
                    Exit Function
                End If
                If .DeviceDiskStatus.Equals(DeviceDiskStatus) = False Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function

    End Class

End Namespace
