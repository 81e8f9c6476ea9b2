' Converts version 6.1 device objects for address abbreviations, network filtering and weekly
' timer settings into version 2.0 objects. Most methods pass each value through three converters
' in a fixed order: V61toV30, then V30toV23, then V23toV20. The intermediate stages get Nothing as
' their destination, and only the final stage sees the caller's dest or destList. The IPv6
' filtering class is the exception: it builds the version 2.3 object itself before the last stage.
' Every member is Shared.
Namespace V61toV20.Address

#Region "Address"

    ''' <summary>
    ''' Address convertor Class
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' Convert DataObjectV61-DataObjectV30-DataObjectV23-DataObjectV20
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV61.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection

            ' The calls nest inward, so V61toV30 runs first and V23toV20 runs last; each stage
            ' accepts only the previous stage's output type, so the order cannot change.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection( _
                bt.psa.v4.DataConvertV61.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                    bt.psa.v4.DataConvertV61.UnityToUnity.V61toV30.Address.CAbbr.CreateCollection(sourceList) _
                    ) _
                )

        End Function

        ''' <summary>
        ''' MoveCollection
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As v4.DataObjectV61.Device.Address.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Only the last stage moves items into destList starting at intStartIndex, and its
            ' Integer result is returned as is; the first two stages go through CreateCollection
            ' to build whole intermediate collections.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection( _
                bt.psa.v4.DataConvertV61.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
                    bt.psa.v4.DataConvertV61.UnityToUnity.V61toV30.Address.CAbbr.CreateCollection(sourceList) _
                    ), _
                destList, intStartIndex)

        End Function


        ''' <summary>
        ''' Convert DataObjectV61 to DataObjectV20
        ''' </summary>
        Public Shared Function ConvertItem( _
                ByVal source As v4.DataObjectV61.Device.Address.CAbbr, _
                ByRef dest As v2.DataObject.Device.Address.CAbbr _
            ) As v2.DataObject.Device.Address.CAbbr

            ' Both intermediate conversions get Nothing as their destination, so the caller's dest
            ' reaches only the V23toV20 step.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem( _
                bt.psa.v4.DataConvertV61.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem( _
                    bt.psa.v4.DataConvertV61.UnityToUnity.V61toV30.Address.CAbbr.ConvertItem(source, Nothing), Nothing), _
                dest)

        End Function

    End Class

#End Region

End Namespace

Namespace V61toV20.Admin

#Region "Admin.Network"

    ''' <summary>
    ''' Chains the three converters for the filtering settings and a single address range; dest is
    ''' passed to the last stage as given, even when it is Nothing.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert DataObjectV61 to DataObjectV20
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV61.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            Dim v23Dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = _
                v4.DataConvertV61.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(v23Dest, dest)

        End Function
        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Shared Function ConvertList( _
            ByVal sourceList As v4.DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each stage's ConvertList takes and returns one CFilteringAddressRange, so despite
            ' its name this converts a single range.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(v4.DataConvertV61.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v4.DataConvertV61.UnityToUnity.V61toV30.Admin.CIPFiltering.ConvertList(sourceList)))

        End Function

    End Class

    ''' <summary>
    ''' Converts only the IPv6 admission and rejection settings of a version 6.1 filtering object,
    ''' and puts them in the Admission and Rejection parts of the version 2.0 result.
    ''' </summary>
    Public Class CIPv6Filtering

        ''' <summary>
        ''' Convert DataObjectV61 to DataObjectV20
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV61.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            '1.IPFilteringV6(Admission、Rejection)	
            'Admission
            'sourceからtarget
            Dim intIndex As Integer = 0
            ' The version 2.3 object is built by hand here, not through the V61toV30 and V30toV23
            ' converters; only the IPv6Admission and IPv6Rejection members of source are read.
            Dim target As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = New v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering()
            'Admission
            With target.Admission
                ' source.IPv6Admission and its AddressRangeList must not be Nothing, or the member
                ' access throws a NullReferenceException.
                .IsEnable = source.IPv6Admission.IsEnable
                ' Ranges are appended in source order, so range 0 stays first; with an empty list
                ' Count - 1 is -1, the loop body never runs, and only IsEnable is copied.
                For intIndex = 0 To source.IPv6Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList(intIndex)))
                Next
            End With
            'Rejection
            With target.Rejection
                .IsEnable = source.IPv6Rejection.IsEnable
                ' The For statement resets the shared intIndex to 0, so the rejection loop does
                ' not depend on where the admission loop stopped.
                For intIndex = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList(intIndex)))
                Next
            End With
            ''targetからｄest
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(target, dest)

        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Copies Index, StartAddress and EndAddress one to one, with no checks or
            ' reformatting; it returns the 2.3 type because its caller fills a 2.3 intermediate,
            ' and a Nothing sourceList throws at the first member access.
            Dim target As New v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With target
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return target
        End Function

    End Class

#End Region

#Region "Admin.Permanet"

    ''' <summary>
    ''' Each single-object method here creates a new version 2.0 object when dest is Nothing;
    ''' because dest is ByRef, the caller's variable then refers to that new object.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert DataObjectV61 to DataObjectV20
        ''' </summary>
        Public Shared Function ConvertItem( _
            ByVal source As v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer _
            ) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim v23Dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                v4.DataConvertV61.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)

            ' This ensures the final converter always gets a non-Nothing target; for example, a
            ' call made with dest = Nothing leaves the caller's variable pointing at the instance
            ' created here.
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23Dest, dest)

        End Function

        ''' <summary>
        ''' Convert Collection WeeklyTimerSetting
        ''' </summary>
        Public Shared Function ConvertList( _
            ByVal sourceList As v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
        ) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Converts the whole setting collection, passing each stage's collection straight to
            ' the next with no destination argument.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV61.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV61.UnityToUnity.V61toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))

        End Function

        ''' <summary>
        ''' ConvertLunchTime
        ''' </summary>
        Public Shared Function ConvertLunchTime( _
            ByVal source As v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            ) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim v23Dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                v4.DataConvertV61.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)

            ' Uses the same defaulting as ConvertItem, so ConvertLunchTime can be called with an
            ' unset dest.
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23Dest, dest)

        End Function

        ''' <summary>
        ''' ConvertOverTime
        ''' </summary>
        Public Shared Function ConvertOverTime( _
            ByVal source As v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime _
            ) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim v23Dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                v4.DataConvertV61.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
                    v4.DataConvertV61.UnityToUnity.V61toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)

            ' Uses the same defaulting for overtime; the V23toV20 step always receives an existing
            ' object.
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23Dest, dest)

        End Function

    End Class

#End Region

End Namespace
