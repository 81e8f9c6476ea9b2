' Converts abbreviated address entries from V53 to V30 by two independent routes.
' CreateCollection, MoveCollection and ConvertItem pass through the V31 model, calling V53toV31
' and then V31toV30. The Convert overloads instead map directly, copying members by reflection and
' then translating the edit flag. Nothing is shared between the two routes.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address

Namespace V53toV30.Address
    ''' <summary>
    ''' CAbbr
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' CreateCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As CAbbrCollection

            ' The V31 collection is only an intermediate step and is not returned.
            Dim _conv1 = V53toV31.Address.CAbbr.CreateCollection(sourceList)
            Return V31toV30.Address.CAbbr.CreateCollection(_conv1)

        End Function

        ''' <summary>
        ''' MoveCollection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim _conv1 = V53toV31.Address.CAbbr.CreateCollection(sourceList)
            ' destList and intStartIndex reach only the V31toV30 stage. That stage's Integer
            ' result is returned unchanged.
            Return V31toV30.Address.CAbbr.MoveCollection(_conv1, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' ConvertItem - pattern1
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr

            Dim _conv1 = V53toV31.Address.CAbbr.ConvertItem(source, Nothing)
            Return V31toV30.Address.CAbbr.ConvertItem(_conv1, dest)

        End Function

        ''' <summary>
        ''' Convert - pattern2
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As CAbbrCollection
            Dim destList As New CAbbrCollection

            ' Items are added in source order, so an empty list yields an empty collection. A
            ' Nothing list makes the For Each throw.
            For Each sourceItem As v4.DataObjectV53.Device.Address.CAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList

        End Function

        Public Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Dim dest As New v3.DataObjectV30.Device.Address.CAbbr
            ' Defaults are set before copying, so any member that reflection does not fill keeps
            ' its default value.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CType(dest, Object))
            ' This runs after Transfer, so the converted edit flag overrides whatever reflection
            ' copied into EditFlag.
            dest.EditFlag = UnityToUnity.V53toV30.Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function


    End Class
End Namespace
