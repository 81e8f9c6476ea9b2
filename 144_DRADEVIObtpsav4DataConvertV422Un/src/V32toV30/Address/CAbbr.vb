' Converts address abbreviation, group abbreviation and program key objects from the V32 data
' model to V30. Most methods go through V31: they call a V32toV31 converter and pass its result to
' the matching V31toV30 one, keeping nothing between calls. CAbbr also has a direct route, its two
' Convert overloads. These build V30 objects in one step with CTransferByReflection and then remap
' the edit flag. The two CAbbr routes are separate code, so changing one does not change what
' callers of the other get.
Namespace V32toV30.Address
    Public Class CAbbr

        Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection

            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            ' The whole V31 collection is built before the V31toV30 stage sees any item.
            tmp = V4.DataConvertV422.UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList)

            Return V4.DataConvertV422.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(tmp)

        End Function

        Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection
            ' sourceList is only read. How destList and intStartIndex are used, and the Integer
            ' returned, come from the V31toV30 MoveCollection. Because destList is ByRef, a
            ' replacement made there reaches the caller.
            tmp = V4.DataConvertV422.UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList)

            Return V4.DataConvertV422.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(tmp, destList, intStartIndex)

        End Function

        Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr

            ' Nothing is passed so the V32toV31 stage supplies the intermediate; dest is ByRef and
            ' goes on to the second stage, so an object assigned there reaches the caller.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr = V4.DataConvertV422.UnityToUnity.V32toV31.Address.CAbbr.ConvertItem(source, Nothing)

            Return V4.DataConvertV422.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(tmp, dest)

        End Function

        ''' <summary>
        ''' Direct route that skips V31. Each element goes through the single-item Convert below, so
        ''' an empty sourceList gives an empty V30 collection.
        ''' </summary>
        Shared Function Convert(ByVal sourceList As v3.DataObjectV32.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection

            Dim destList As New v3.DataObjectV30.Device.Address.CAbbrCollection

            For Each tmpSingle As v3.DataObjectV32.Device.Address.CAbbr In sourceList
                ' Items are added in the order For Each yields them from sourceList.
                destList.Add(Convert(tmpSingle))
            Next

            Convert = destList

        End Function

        Shared Function Convert(ByVal source As v3.DataObjectV32.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr

            Dim dest As New v3.DataObjectV30.Device.Address.CAbbr
            ' Defaults are set before the transfer, so any member the transfer leaves untouched
            ' keeps its default value.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))
            ' This runs after the transfer, so the value mapped by CCommon.GetEditFlag replaces
            ' whatever EditFlag the transfer set.
            dest.EditFlag = V4.DataConvertV422.UnityToUnity.V32toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Convert = dest

        End Function

    End Class

    Public Class CGroupAbbr

        ''' <summary>
        ''' Unlike CAbbr, both overloads here only go through V31; there is no reflection route.
        ''' </summary>
        Shared Function Convert(ByVal sourceList As v3.DataObjectV32.Device.Address.CGroupAbbrCollection) As v3.DataObjectV30.Device.Address.CGroupAbbrCollection

            Dim tmp As New v3.DataObjectV31.Device.Address.CGroupAbbrCollection

            tmp = V4.DataConvertV422.UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(sourceList)

            Convert = V4.DataConvertV422.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(tmp)

        End Function

        Shared Function Convert(ByVal source As v3.DataObjectV32.Device.Address.CGroupAbbr) As v3.DataObjectV30.Device.Address.CGroupAbbr

            Dim tmp As v3.DataObjectV31.Device.Address.CGroupAbbr

            tmp = V4.DataConvertV422.UnityToUnity.V32toV31.Address.CGroupAbbr.Convert(source)

            Convert = V4.DataConvertV422.UnityToUnity.V31toV30.Address.CGroupAbbr.Convert(tmp)

        End Function

    End Class

    Public Class CProgramKey

        ''' <summary>
        ''' Both overloads chain the V32toV31 and V31toV30 CProgramKey converters; there is no
        ''' direct route.
        ''' </summary>
        Shared Function Convert(ByVal sourceList As v3.DataObjectV32.Device.Address.CProgramKeyCollection) As v3.DataObjectV30.Device.Address.CProgramKeyCollection

            Dim tmp As New v3.DataObjectV31.Device.Address.CProgramKeyCollection

            tmp = V4.DataConvertV422.UnityToUnity.V32toV31.Address.CProgramKey.Convert(sourceList)

            Convert = V4.DataConvertV422.UnityToUnity.V31toV30.Address.CProgramKey.Convert(tmp)

        End Function

        Shared Function Convert(ByVal source As v3.DataObjectV32.Device.Address.CProgramKey) As v3.DataObjectV30.Device.Address.CProgramKey

            Dim tmp As v3.DataObjectV31.Device.Address.CProgramKey

            tmp = V4.DataConvertV422.UnityToUnity.V32toV31.Address.CProgramKey.Convert(source)

            Convert = V4.DataConvertV422.UnityToUnity.V31toV30.Address.CProgramKey.Convert(tmp)

        End Function

    End Class

End Namespace
