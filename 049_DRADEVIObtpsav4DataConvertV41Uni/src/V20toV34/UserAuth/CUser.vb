' Converts user records, user auth settings, and per-type and per-size counters from V20 to V34 by
' running each through three chained stage converters: V20 to V23, then V23 to V30, then V30 to
' V34. Collection and item methods nest the three calls in a single expression, innermost stage
' first. Parameter methods bind the V20 source to a local, then pass it through temporaries stage
' by stage. Only the last stage ever receives the caller's destination.
Imports CBaseObj2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports CBaseObj4 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports CBaseObjP2 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports CBaseObjP23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports CBaseObjP3 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports CBaseObjP4 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace V20toV34.UserAuth
	''' <summary>
	''' Class CUser
	''' </summary>
	Public Class CUser
		''' <summary>
		''' CreateCollection
		''' </summary>
		''' <param name="sourceList">The source list.</param>
		''' <returns>CBaseObj4.CUserInfoCollection.</returns>
		Public Shared Function CreateCollection(ByVal sourceList As CBaseObj2.CUserInfoCollection) As CBaseObj4.CUserInfoCollection
			' Inside out: the V20toV23 copy of sourceList runs first, its collection feeds the
			' V23toV30 copy, and that collection is copied to V34 and returned.
			Return v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CUser.CreateCollection(
			    v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(
			        v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)))
		End Function
		''' <summary>
		''' The Integer result comes unchanged from the V30toV34 MoveCollection; destList stays
		''' ByRef so a list that stage assigns reaches the caller.
		''' </summary>
		Public Shared Function MoveCollection(
			ByVal sourceList As CBaseObj2.CUserInfoCollection,
			ByRef destList As CBaseObj4.CUserInfoCollection,
			ByVal intStartIndex As Integer
		) As Integer
			' Only the final stage moves; the first two stages build intermediate collections by
			' CreateCollection, and destList and intStartIndex go to the V34 call alone.
			Return v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CUser.MoveCollection(
			    v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(
			        v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), destList, intStartIndex)
		End Function
		''' <summary>
		''' ConvertItem
		''' </summary>
		''' <param name="source">The source.</param>
		''' <param name="dest">The dest.</param>
		''' <returns>CBaseObj4.CUserInfo.</returns>
		Public Shared Function ConvertItem(ByVal source As CBaseObj2.CUserInfo, ByVal dest As CBaseObj4.CUserInfo) As CBaseObj4.CUserInfo
			' Both intermediate stages receive Nothing as destination; dest is ByVal, so the
			' caller sees a replacement object only through the returned value, not through its
			' own variable.
			Return v4.DataConvertV41.UnityToUnity.V30toV34.UserAuth.CUser.ConvertItem(
			    v4.DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(
			        v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest)
		End Function

		''' <summary>
		''' Convert
		''' </summary>
		''' <param name="source">The source.</param>
		''' <param name="dest">The dest.</param>
		''' <returns>CBaseObj4.Parameter.CAuthUserSetting</returns>
		Public Shared Function ConvertAuthUserSetting(ByVal source As CBaseObjP2.CAuthUserSetting, ByRef dest As CBaseObjP4.CAuthUserSetting) As CBaseObjP4.CAuthUserSetting
			' sourceV20 holds source under a name that marks its version; the V23 stage reads from
			' it.
			Dim sourceV20 As CBaseObjP2.CAuthUserSetting = source

			' Convert V20 to V23
			Dim objTarget2to3 As CBaseObjP23.CAuthUserSetting = Nothing
			' objTarget2to3 starts as Nothing and only fills the destination slot; the returned
			' objConverted2to3 is what the next stage uses.
			Dim objConverted2to3 As CBaseObjP23.CAuthUserSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(sourceV20, objTarget2to3)

			' Convert V23 to V30
			Dim objTarget3to4 As CBaseObjP3.CAuthUserSetting = Nothing
			' The V30 result from DataConvertV41 goes on together with the caller's dest, which is
			' ByRef through to the last stage.
			Dim objConverted3to4 As CBaseObjP3.CAuthUserSetting = DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objConverted2to3, objTarget3to4)

			' Convert V30 to V34
			Return DataConvertV41.UnityToUnity.V30toV34.UserAuth.CUser.ConvertAuthUserSetting(objConverted3to4, dest)
		End Function

		''' <summary>
		''' ConvertTypeCounter
		''' </summary>
		''' <param name="source">The source.</param>
		''' <param name="dest">The dest.</param>
		''' <returns>CBaseObj4.Parameter.CTypeCounter.</returns>
		Public Shared Function ConvertTypeCounter(ByVal source As CBaseObjP2.CTypeCounter, ByRef dest As CBaseObjP4.CTypeCounter) As CBaseObjP4.CTypeCounter
			' Same binding as in ConvertAuthUserSetting: the V20 argument is held in sourceV20
			' before the chain starts.
			Dim sourceV20 As CBaseObjP2.CTypeCounter = source

			' Convert V20 to V23
			Dim objTarget2to3 As CBaseObjP23.CTypeCounter = Nothing
			' Uses the CUser stage converters, not the CTrack ones, even though the parameter
			' types match CTrack.ConvertTypeCounter.
			Dim objConverted2to3 As CBaseObjP23.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(sourceV20, objTarget2to3)

			' Convert V23 to V30
			Dim objTarget3to4 As CBaseObjP3.CTypeCounter = Nothing
			' objConverted3to4 is the only value carried into the V34 stage besides dest.
			Dim objConverted3to4 As CBaseObjP3.CTypeCounter = DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(objConverted2to3, objTarget3to4)

			' Convert V30 to V34
			Return DataConvertV41.UnityToUnity.V30toV34.UserAuth.CUser.ConvertTypeCounter(objConverted3to4, dest)
		End Function

		''' <summary>
		''' Convert
		''' </summary>
		''' <param name="source">The source.</param>
		''' <param name="dest">The dest.</param>
		''' <returns>CBaseObj4.Parameter.CSizeCounter</returns>
		Public Shared Function ConvertSizeCounter(ByVal source As CBaseObjP2.CSizeCounter, ByRef dest As CBaseObjP4.CSizeCounter) As CBaseObjP4.CSizeCounter
			' Size counters follow the same three-stage chain as type counters.
			Dim sourceV20 As CBaseObjP2.CSizeCounter = source

			' Convert V20 to V23
			Dim objTarget2to3 As CBaseObjP23.CSizeCounter = Nothing
			' The first stage comes from the v2 DataConvertV23 library; its returned V23 object
			' feeds the next line.
			Dim objConverted2to3 As CBaseObjP23.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(sourceV20, objTarget2to3)

			' Convert V23 to V30
			Dim objTarget3to4 As CBaseObjP3.CSizeCounter = Nothing
			' The final stage's return value is the method's result, and dest stays ByRef through
			' to that stage.
			Dim objConverted3to4 As CBaseObjP3.CSizeCounter = DataConvertV41.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(objConverted2to3, objTarget3to4)

			' Convert V30 to V34
			Return DataConvertV41.UnityToUnity.V30toV34.UserAuth.CUser.ConvertSizeCounter(objConverted3to4, dest)
		End Function

	End Class
End Namespace
