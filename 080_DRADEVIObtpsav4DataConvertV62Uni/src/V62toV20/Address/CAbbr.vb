' Converts V62 address-book abbreviation data into the V20 model by chaining three existing
' converters. Each method runs the V62 input through the V62→V30 converter and feeds that result
' to the V30→V23 converter. Only then does it call the V23→V20 converter, which produces what is
' returned. The two inner stages always get Nothing as their destination, so only the final
' V23→V20 call sees any destination the caller supplied.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataConvertV62
Namespace  V62toV20.Address
   Public Class CAbbr
      ''' <summary>
      ''' Returns whatever collection the V23→V20 step creates from the fully converted V23
      ''' intermediate list.
      ''' </summary>
      Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection) As v2.DataObject.Device.Address.CAbbrCollection
         Dim abbrCollection As v2.DataObjectV23.Device.Address.CAbbrCollection = DataConvertV62.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(
                                                                                 DataConvertV62.UnityToUnity.V62toV30.Address.CAbbr.CreateCollection(sourceList))
         Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(abbrCollection)
      End Function
      ''' <summary>
      ''' The integer result, and the way destList is filled from intStartIndex, come unchanged from
      ''' the V23→V20 MoveCollection; this method adds no offset of its own.
      ''' </summary>
      Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection, ByRef destList As v2.DataObject.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
         Dim abbrCollection As v2.DataObjectV23.Device.Address.CAbbrCollection = DataConvertV62.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(
                                                                                 DataConvertV62.UnityToUnity.V62toV30.Address.CAbbr.CreateCollection(sourceList))
         Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection(abbrCollection, destList, intStartIndex)
      End Function
      ''' <summary>
      ''' What is returned is the V23→V20 stage's result, and the caller's dest is not passed to the
      ''' two earlier stages.
      ''' </summary>
      Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV62.Device.Address.CAbbr, ByRef dest As v2.DataObject.Device.Address.CAbbr) As v2.DataObject.Device.Address.CAbbr
          Dim CAbbr62 As DataObjectV62.Device.Address.CAbbr = source
          Dim CAbbr23 As v2.DataObjectV23.Device.Address.CAbbr = DataConvertV62.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem( _
              DataConvertV62.UnityToUnity.V62toV30.Address.CAbbr.ConvertItem(CAbbr62, Nothing), Nothing)
         Return v2.DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(CAbbr23, dest)
      End Function
   End Class

End Namespace
