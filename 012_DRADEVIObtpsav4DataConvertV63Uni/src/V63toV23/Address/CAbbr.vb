' Converts address abbreviation data from V63 to V23 by chaining two existing converters. The
' V63-to-V30 converter produces an intermediate V30 object or collection, and the V30-to-V23
' converter turns it into the result. No conversion logic of its own is here, so any V63 field
' that the V30 types cannot hold is gone before the V23 stage sees it.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V63toV23.Address
    Public Class CAbbr
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection) As DataObjectV23.Device.Address.CAbbrCollection

            Dim v30ltr As DataObjectV30.Device.Address.CAbbrCollection
            v30ltr = DataConvertV63.UnityToUnity.V63toV30.Address.CAbbr.CreateCollection(sourceList)
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(v30ltr)

        End Function

        ''Collection用Method
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV63.Device.Address.CAbbrCollection _
                                                      , ByRef destList As DataObjectV23.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim v30ltr As DataObjectV30.Device.Address.CAbbrCollection
            ' The whole source is converted first, so the start-index and slot rules of
            ' MoveCollection come entirely from the V30-to-V23 stage.
            v30ltr = DataConvertV63.UnityToUnity.V63toV30.Address.CAbbr.CreateCollection(sourceList)
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.MoveCollection(v30ltr, destList, intStartIndex)

        End Function

        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV63.Device.Address.CAbbr, ByRef dest As DataObjectV23.Device.Address.CAbbr) As DataObjectV23.Device.Address.CAbbr

            ' Despite its name, sourceV62 holds the V63 source unchanged, and stlrV23 and destV23
            ' hold V30 objects.
            Dim sourceV62 As DataObjectV63.Device.Address.CAbbr
            sourceV62 = source
            Dim stlrV23 As DataObjectV30.Device.Address.CAbbr
            Dim destV23 As DataObjectV30.Device.Address.CAbbr = Nothing
            stlrV23 = DataConvertV63.UnityToUnity.V63toV30.Address.CAbbr.ConvertItem(sourceV62, destV23)
            ' dest is passed ByRef to the second stage, so what it holds afterwards depends on
            ' that converter.
            Return DataConvertV30.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(stlrV23, dest)
        End Function

    End Class

End Namespace
