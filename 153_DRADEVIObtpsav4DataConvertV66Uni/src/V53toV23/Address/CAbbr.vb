' Converts V53 address abbreviation entries and collections to V23 form. Each method first
' converts to V30 and then applies the existing V30-to-V23 converter.
Imports ABBRV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports ABBRV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address
Imports ABBR30V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports CnvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23

Namespace V53toV23.Address
    Public Class CAbbr

        Public Shared Function CreateCollection( _
            ByVal sourceList As ABBRV53.CAbbrCollection _
                ) As ABBR30V23.CAbbrCollection

            ' The V30 collection built here serves only as input to the V30-to-V23 stage.
            Dim objV30 As ABBRV30.CAbbrCollection = V53toV30.Address.CAbbr.CreateCollection(sourceList)
            Return CnvV30toV23.Address.CAbbr.CreateCollection(objV30)
        End Function

        Public Shared Function MoveCollection( _
            ByVal sourceList As ABBRV53.CAbbrCollection _
            , ByRef destList As ABBR30V23.CAbbrCollection _
            , ByVal intStartIndex As Integer _
                ) As Integer

            ' The whole list is converted before the move; destList and intStartIndex are used
            ' only by the V30-to-V23 stage, whose Integer result is returned.
            Dim objV30 As ABBRV30.CAbbrCollection = V53toV30.Address.CAbbr.CreateCollection(sourceList)
            Return CnvV30toV23.Address.CAbbr.MoveCollection(objV30, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem( _
                ByVal source As ABBRV53.CAbbr _
                , ByRef dest As ABBR30V23.CAbbr _
                ) As ABBR30V23.CAbbr

            ' A Nothing destination gives a fresh V30 intermediate; the caller's dest reaches only
            ' the second stage.
            Dim objV30 As ABBRV30.CAbbr = V53toV30.Address.CAbbr.ConvertItem(source, Nothing)
            Return CnvV30toV23.Address.CAbbr.ConvertItem(objV30, dest)
        End Function

    End Class
End Namespace
