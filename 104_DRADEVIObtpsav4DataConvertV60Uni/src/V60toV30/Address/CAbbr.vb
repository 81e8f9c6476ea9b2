' Converts V60 address data objects down to V30. The CAbbr collection, move and item methods, and
' every CGroupAbbr and CProgramKey method, pass through V31 by chaining a V60→V31 converter with a
' V31→V30 converter. The two CAbbr.Convert overloads instead build V30 objects directly: defaults
' first, then a reflection-based copy from the V60 object, then the edit flag mapped through the
' common helper.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV60
Imports DRADEVIO.bt.psa.v3

Namespace V60toV30.Address

    Public Class CAbbr


        ''' <summary>
        ''' Two steps: the whole list becomes a V31 collection, and that collection is then
        ''' converted to V30.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV60.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection

            Dim target As DataObjectV31.Device.Address.CAbbrCollection = V60toV31.Address.CAbbr.CreateCollection(sourceList)

            CreateCollection = V31toV30.Address.CAbbr.CreateCollection(target)

        End Function

        ''' <summary>
        ''' A full V31 collection is built first. The V31→V30 stage then moves it into destList
        ''' starting at intStartIndex, and its Integer result is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV60.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim target As DataObjectV31.Device.Address.CAbbrCollection = V60toV31.Address.CAbbr.CreateCollection(sourceList)

            MoveCollection = V31toV30.Address.CAbbr.MoveCollection(target, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.Address.CAbbr, _
                                           ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr

            ' The V31 step is given Nothing as destination, so only the V31→V30 call receives the
            ' caller's dest.
            Dim target As DataObjectV31.Device.Address.CAbbr = V60toV31.Address.CAbbr.ConvertItem(source, Nothing)

            ConvertItem = V31toV30.Address.CAbbr.ConvertItem(target, dest)

        End Function


        ''' <summary>
        ''' This path is separate from the V31 chain: each item goes through the single-item Convert
        ''' below and is appended in source order. An empty list gives an empty collection, and a
        ''' Nothing sourceList makes For Each throw.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV60.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection

            Convert = New DataObjectV30.Device.Address.CAbbrCollection()

            Dim source As DataObjectV60.Device.Address.CAbbr
            For Each source In sourceList
                Convert.Add(V60toV30.Address.CAbbr.Convert(source))
            Next

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV60.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr

            Dim target As New DataObjectV30.Device.Address.CAbbr

            ' 初期値はデフォルト値を格納
            target.SetDefault(True)
            ' Transfer is handed the new object through an Object-typed variable; the code after
            ' it keeps working with target.
            Dim dest As Object = target
            ' This runs before the EditFlag assignment, so the value mapped by GetEditFlag
            ' replaces whatever the reflection copy wrote to EditFlag.
            CTransferByReflection.Transfer(source, dest)

            ' EditFlg
            target.EditFlag = V60toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Convert = target

        End Function

    End Class

    ''' <summary>2009/08/04</summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' Group abbreviations have no direct path here; both overloads chain V60→V31 and V31→V30.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV60.Device.Address.CGroupAbbrCollection) As DataObjectV30.Device.Address.CGroupAbbrCollection

            Dim target As New DataObjectV31.Device.Address.CGroupAbbrCollection()

            target = V60toV31.Address.CGroupAbbr.Convert(sourceList)

            Convert = V31toV30.Address.CGroupAbbr.Convert(target)

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV60.Device.Address.CGroupAbbr) As DataObjectV30.Device.Address.CGroupAbbr

            Dim target As DataObjectV31.Device.Address.CGroupAbbr = V60toV31.Address.CGroupAbbr.Convert(source)

            Convert = V31toV30.Address.CGroupAbbr.Convert(target)

        End Function
    End Class

    ''' <summary>2009/08/04</summary>
    Public Class CProgramKey

        ''' <summary>
        ''' Program keys use the same two-stage V31 chain as group abbreviations.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV60.Device.Address.CProgramKeyCollection) As DataObjectV30.Device.Address.CProgramKeyCollection

            Dim target As New DataObjectV31.Device.Address.CProgramKeyCollection()

            target = V60toV31.Address.CProgramKey.Convert(sourceList)

            Convert = V31toV30.Address.CProgramKey.Convert(target)

        End Function

        Public Shared Function Convert(ByVal source As DataObjectV60.Device.Address.CProgramKey) As DataObjectV30.Device.Address.CProgramKey

            Dim target As DataObjectV31.Device.Address.CProgramKey = V60toV31.Address.CProgramKey.Convert(source)

            Convert = V31toV30.Address.CProgramKey.Convert(target)

        End Function

    End Class
End Namespace
