' Copies V55 IP filtering settings into the V30 model field by field. The admission and rejection
' parts each get their enable flag and a converted copy of every address range. ConvertItem drives
' the work and calls ConvertList once per range.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting


Imports m_V55 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.Admin
Imports m_N = DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting

Imports kcmn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity
Imports klst = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V34toV30.Admin
Imports ksrc = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports kdes = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting


Namespace V55toV30.Admin

''' <summary>
''' <list type="bullet">
'''  <item>CIPFiltering.</item>
''' </list>
''' </summary>
Public Class CIPFiltering

#Region "Convert Item"
    ''' <summary>
    ''' A. Convert IP Filtering Param
    ''' <param name="source">a source object</param>
    ''' <param name="dest">ref an dest object</param>
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As m_N.Network.CIPFiltering, _
                                       ByRef dest As kdes.Network.CIPFiltering) As kdes.Network.CIPFiltering
        Dim indexCount As Integer

        ' dest is ByRef, so when the caller passes Nothing, the newly created object also becomes
        ' the caller's variable.
        If dest Is Nothing Then
            dest = New kdes.Network.CIPFiltering
        End If

        With dest
            'class admission
            With .Admission
                ' source, source.Admission and source.Rejection are read without checks, so none
                ' of them may be Nothing.
                .IsEnable = source.Admission.IsEnable

                'list follow addressrange
                For indexCount = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are appended in source order, and any entries already in a supplied
                    ' dest are kept. With a Count of 0 the loop runs no times (0 To -1); with a
                    ' Count of 3 it converts indexes 0, 1 and 2.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(indexCount)))
                Next
            End With

            'class rejection
            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                'list follow addressrange
                For indexCount = 0 To source.Rejection.AddressRangeList.Count - 1
                    ' This is the same loop for rejection; indexCount is reused, and the For
                    ' resets it to 0.
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(indexCount)))
                Next
            End With
        End With

        'dest (enditem)
        Return dest
    End Function ' ConvertItem

    ''' <summary>
    ''' A. Convert start address, end address
    ''' <param name="sourceList">a sourcelist</param>
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As m_N.Network.Parameter.CFilteringAddressRange) As kdes.Network.Parameter.CFilteringAddressRange
        ' Each call builds a new V30 range and copies only Index, StartAddress and EndAddress from
        ' the V55 one.
        Dim oFilteringAddressRange As kdes.Network.Parameter.CFilteringAddressRange = _
        New kdes.Network.Parameter.CFilteringAddressRange

        With oFilteringAddressRange
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        ' Assigning to the function name sets the value the function returns when it ends.
        ConvertList = oFilteringAddressRange
    End Function ' ConvertList

#End Region 'Convert Item
End Class ' CIPFiltering

End Namespace
