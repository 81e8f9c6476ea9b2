Imports Mk = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address
Imports Connect = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports KMAddrCvt = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports Cvt = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV34.Address

Namespace V42toV34.Address
''' <summary>
''' Data convert the addressbook common class between session and cache
''' </summary>
''' <remarks></remarks>
Public Class CAbbr

#Region " Convert Collection "

	''' <summary>
	''' Create destination collection class from source collection
	''' </summary>
	''' <param name="sourceList">source collection</param>
	''' <returns>destination collection</returns>
	''' <remarks></remarks>
	Public Shared Function CreateCollection(ByVal sourceList As Connect.CAbbrCollection) As Mk.CAbbrCollection
		' Declare destination collection
		Dim ReturnList As Mk.CAbbrCollection

		' Move collection
		ReturnList = Cvt.CAbbr.CreateCollection(sourceList)
		
		' Return the destination
		Return ReturnList
	End Function

	''' <summary>
	''' Move collection
	''' </summary>
	''' <param name="sourceList">source collection</param>
	''' <param name="destList">destination collection</param>
	''' <param name="intStartIndex">start index</param>
	''' <returns>processed count</returns>
	''' <remarks></remarks>
	Public Shared Function MoveCollection(ByVal sourceList As Connect.CAbbrCollection _
							  , ByRef destList As Mk.CAbbrCollection _
							  , ByVal intStartIndex As Integer _
							  ) As Integer
		' destList is ByRef, so a collection the library assigns to it replaces the caller's
		' variable. The start index and the returned count pass through unchanged.
		Return Cvt.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
	End Function
	''' <summary>
	''' check send mode in enable or not
	''' </summary>
	''' <param name="source">CAbbr of Session</param>
	''' <returns>true : enable</returns>
	''' <remarks></remarks>
	Private Shared Function IsEnableSendMode(ByVal source As Connect.CAbbr) As Boolean
		' Starts as enabled, so every send mode not listed in the Case below counts as enabled.
		Dim bln As Boolean = True

		Select Case source.WhatIsMySendMode

			' Only these three reserved send modes turn sending off.
			Case KMAddrCvt.CEnumDefine.SendModeType.NotRegistered _
			, KMAddrCvt.CEnumDefine.SendModeType.NotRegistered _
			, KMAddrCvt.CEnumDefine.SendModeType.NotRegistered
				bln = False

			Case Else
		End Select

		Return bln
	End Function
#End Region

#Region " Convert Class "

	''' <summary>
	''' create destination class from source class
	''' </summary>
	''' <param name="source">source class</param>
	''' <returns>destination class</returns>
	''' <remarks></remarks>
	Public Shared Function ConvertItem(ByVal source As Connect.CAbbr, ByRef dest As Mk.CAbbr) As Mk.CAbbr
		' dest is ByRef, so an object the library assigns to it reaches the caller's variable as
		' well as the return value.
		Return Cvt.CAbbr.ConvertItem(source, dest)
	End Function
	''' <summary>
	''' change string to boolean
	''' </summary>
	''' <param name="strParam">String</param>
	''' <returns>true/false</returns>
	''' <remarks></remarks>
	Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
		Dim bln As Boolean
		' In Visual Basic a Nothing string compares equal to "", so both null and empty give
		' False.
		If strParam = "" Then
			bln = False
		Else
			' Accepts "True" or "False" in any case, or numeric text where zero gives False. Other
			' text throws InvalidCastException.
			bln = CType(strParam, Boolean)
		End If

		Return bln
	End Function

#End Region

#Region " Convert Reverse "

	''' <summary>
	''' Both overloads hand the whole conversion to the V34 converter and add no logic of their own.
	''' </summary>
	Public Shared Function Convert(ByVal sourceList As Connect.CAbbrCollection) As Mk.CAbbrCollection
		Return Cvt.CAbbr.Convert(sourceList)
	End Function
	Public Shared Function Convert(ByVal source As Connect.CAbbr) As Mk.CAbbr
		Return Cvt.CAbbr.Convert(source)
	End Function

#End Region

End Class
End Namespace
