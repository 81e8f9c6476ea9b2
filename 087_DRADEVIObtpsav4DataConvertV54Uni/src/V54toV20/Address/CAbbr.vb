' Converts abbreviated-address data, both whole collections and single items, from the V54
' data-object model down to the V2.0 model by chaining three existing converters. The first two
' steps, V54 to V30 and V30 to V23, come from DataConvertV54, and the last step, V23 to V20, comes
' from DataConvertV23. Each public method has the same name as the converter methods it calls.
' Every intermediate object is built inside the chain and dropped once the next stage has used it.
' No state is kept between calls, so the methods can be called in any order.
Option Strict On
Option Explicit On
Option Infer Off 
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DataObject020 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObject023 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObject030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23


Namespace V54toV20.Address
''' <summary>
''' Holds only Shared functions and no fields, so every call is independent of any earlier one.
''' </summary>
Public Class CAbbr
	''' ******************************************************************************
	''' <summary>
	'''     コレクションの変換
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' ******************************************************************************
	Public Shared Function CreateCollection(ByVal sourceList As DataObject.Device.Address.CAbbrCollection) As DataObject020.Device.Address.CAbbrCollection

		'DataObjectV54→DataObjectV30
		Dim povs30 As DataObject030.Device.Address.CAbbrCollection = _
			DataConvertV54.UnityToUnity.V54toV30.Address.CAbbr.CreateCollection(sourceList)

		'DataObjectV30→DataObjectV23
		Dim pos As DataObject023.Device.Address.CAbbrCollection = _
			DataConvertV54.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection(povs30)

		'DataObjectV23→DataObjectV20
		Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.CreateCollection(pos)

	End Function


	''' ******************************************************************************
	''' <summary>
	''' コレクション指定インデックスからの移送
	''' </summary>
	''' <param name="destList">移送先コレクション</param>
	''' <param name="sourceList">移送元コレクション</param>
	''' <param name="intStartIndex">開始インデックス(移送先コレクション)</param>
	''' ******************************************************************************
	Public Shared Function MoveCollection(ByVal sourceList As DataObject.Device.Address.CAbbrCollection, _
										  ByRef destList As DataObject020.Device.Address.CAbbrCollection, _
										  ByVal intStartIndex As Integer) As Integer

		' The inner V54 to V30 call runs first, and its result is wrapped by V30 to V23, so the
		' whole source becomes a fresh V23 collection before anything else happens. Only the last
		' step is a move rather than a create, so the caller's destList is touched only by the V23
		' to V20 stage, and that stage's integer result is passed back unchanged.
		Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.MoveCollection( _
			DataConvertV54.UnityToUnity.V30toV23.Address.CAbbr.CreateCollection( _
			DataConvertV54.UnityToUnity.V54toV30.Address.CAbbr.CreateCollection(sourceList)), _
			destList, _
			intStartIndex _
			)

	End Function

	''' ******************************************************************************
	''' <summary>
	'''     変換
	''' </summary>
	''' <param name="source">変換元</param>
	''' <param name="dest">変換先</param>
	''' ******************************************************************************
	Public Shared Function ConvertItem(ByVal source As DataObject.Device.Address.CAbbr, ByRef dest As DataObject020.Device.Address.CAbbr) _
		As DataObject020.Device.Address.CAbbr

		'DataObjectV54→DataObjectV30
		Dim power30 As DataObject030.Device.Address.CAbbr = _
			DataConvertV54.UnityToUnity.V54toV30.Address.CAbbr.ConvertItem(source, Nothing)

		'DataObjectV30→DataObjectV23
		Dim p23 As DataObject023.Device.Address.CAbbr = _
			DataConvertV54.UnityToUnity.V30toV23.Address.CAbbr.ConvertItem(power30, Nothing)

		'DataObjectV23→DataObjectV20
		Return DataConvertV23.UnityToUnity.V23toV20.Address.CAbbr.ConvertItem(p23, dest)

	End Function

End Class
End Namespace
