' Copies IP filtering settings from V34 to V30 directly, without an intermediate version.
' ConvertItem creates the destination when needed and fills its admission and rejection parts. For
' each part it copies the enable flag and converts every address range through ConvertList.
' ConvertList makes a new V30 range from the index, start address and end address of one V34
' range.
Imports System

Namespace V34toV30.Admin
''' =======================================================================
''' <summary>
''' Transfer data of IPFiltering
''' </summary>
''' =======================================================================
Public Class CIPFiltering
    ''' =======================================================================
    ''' <summary>
    ''' Tranfer data from source to dest
    ''' Can apply if CollectionBase is member of good type
    ''' </summary>
    ''' <param name="dest">Destination data</param>
    ''' <param name="source">Source data</param>
    ''' <returns>DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering)</returns>
    ''' =======================================================================
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        ' One counter serves both loops below. Each For statement resets it to 0.
        Dim nIndex As Integer = 0

        'allocate memory
        If dest Is Nothing Then
            ' Because dest is ByRef, a destination created here also becomes the caller's
            ' variable.
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            '<<Admission>>
            With .Admission
                ' The admission enable flag is copied as is.
                .IsEnable = source.Admission.IsEnable
                ' With two source ranges the loop runs for indexes 0 and 1. With no ranges, 0 To
                ' -1 does not run.
                For nIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are appended, not replaced. A dest that already holds ranges keeps
                    ' them ahead of the new ones, so converting twice into the same dest repeats
                    ' each range.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(nIndex)))
                Next
            End With

            '<<Rejection>>
            With .Rejection
                ' The rejection part is handled exactly like admission: the flag is copied and the
                ' ranges are appended.
                .IsEnable = source.Rejection.IsEnable
                For nIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(nIndex)))
                Next
            End With

        End With

        ' The same object the caller now holds through ByRef dest is also returned.
        Return dest

    End Function
    ''' =======================================================================
    ''' <summary>
    ''' Tranfer data from source to dest
    ''' Can apply if CollectionBase is member of good type
    ''' </summary>
    ''' <param name="sourceList">Source data</param>
    ''' <returns>DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange</returns>
    ''' =======================================================================
    Public Shared Function ConvertList( _
       ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
       As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Despite its name and parameter name, ConvertList converts one range, and it always
        ' returns a new object.
        Dim _Dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With _Dest
            ' Index, start address and end address are the only three members copied. A Nothing
            ' range fails here.
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        ' The new range is returned for the caller to add to its own list.
        Return _Dest
    End Function
End Class
End Namespace
