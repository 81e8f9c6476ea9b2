' Models per-function status reported by a device: a bit-status record that splits its function
' code into characters, a status record with a fixed set of status strings, and a typed list of
' status records. Setting FunctionCode on the bit-status record rebuilds a reversed character list
' that IsFEK reads. This happens whether the value comes from code, from Copy or from XML
' deserialization through the property. The status list follows the usual typed CollectionBase
' pattern, with element-wise Copy and order-sensitive Equals.
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace AdminInfo.EnableFunctionInfo

	''' <summary>
	''' FunctionBitStatus
	''' </summary>
	<XmlType(TypeName := "FunctionBitStatus")> _
	Public Class CFunctionBitStatus

		Private myFunctionCode As String = ""
		Public Property FunctionCode() As String
			Get
				Return myFunctionCode
			End Get
			Set
				myFunctionCode = Value
				' Keeps the bit list in step with the code; the field is written first, but a
				' Nothing or empty value leaves the previous bits in place.
				SetFuncBit(Value)
			End Set
		End Property

		Private myWaitReboot As String = ""
		Public Property WaitReboot() As String
			Get
				Return myWaitReboot
			End Get
			Set
				myWaitReboot = Value
			End Set
		End Property

		''' <summary>
		''' Private, so XmlSerializer never writes it; it is filled only by SetFuncBit from
		''' FunctionCode.
		''' </summary>
		Private myFuncBitList As New ArrayList
		''' <summary>
		''' Zero-based position counted from the right end of FunctionCode, because SetFuncBit
		''' stores the characters in reverse.
		''' </summary>
		Private Const FEK_IMAGE_BIT As Integer = 11
		Private Const Fuc_Disable As String = "0"
		Private Const Fuc_Enable As String = "1"

		'copy
		Public Function Copy() As CFunctionBitStatus
			Dim returnValue As New CFunctionBitStatus
			With returnValue
				' Going through the FunctionCode setter makes the copy rebuild its own bit list
				' instead of sharing this one.
				.FunctionCode = Me.FunctionCode
				.WaitReboot = Me.WaitReboot
			End With
			Return returnValue
		End Function

		'equals
		Public Overloads Function Equals(ByVal objInfo As CFunctionBitStatus) As Boolean
			With objInfo
				' Only FunctionCode and WaitReboot are compared; the bit list is built from
				' FunctionCode and gets no separate check.
				If Me.FunctionCode.Equals(.FunctionCode) = False Then
					Return False
				End If
				If Me.WaitReboot.Equals(.WaitReboot) = False Then
					Return False
				End If
			End With
			Return True
		End Function

		Private Sub SetFuncBit(ByVal sSource As String)
			' Nothing or empty input returns before Clear, so the bits from the last non-empty
			' code remain.
			If sSource Is Nothing OrElse sSource.Length = 0 Then
				Return
			End If
			If myFuncBitList Is Nothing Then
				myFuncBitList = New ArrayList
			End If
			myFuncBitList.Clear()
			' Walks the string backwards so index 0 holds the last character; "0011" becomes "1",
			' "1", "0", "0".
			For i As Integer = sSource.Length - 1 To 0 Step -1
				myFuncBitList.Add(sSource.Substring(i, 1))
			Next
		End Sub


		<XmlIgnore()> _
		Public ReadOnly Property IsFEK() As Boolean
			Get
				' True only when the twelfth character from the right is "1", which for a
				' 12-character code is its first character. A code too short to reach that
				' position, or any exception while reading it, yields False.
				Try
					If myFuncBitList Is Nothing Then
						Return False
					End If
					If myFuncBitList.Count < FEK_IMAGE_BIT Then
						Return False
					End If

					If myFuncBitList(FEK_IMAGE_BIT).ToString() = Fuc_Enable Then
						Return True
					End If

				Catch ex As Exception
					Return False
				End Try
				Return False
			End Get
		End Property
	End Class

#Region "CFunctionStatus"
	''' <summary>
	''' FunctionStatus
	''' </summary>
	<XmlType(TypeName := "FunctionStatus")> _
	Public Class CFunctionStatus
		''' <summary>
		''' Status values are compared against these exact strings, so stored text must match their
		''' spelling as written.
		''' </summary>
		Public Const Status_WaitReboot As String = "WaitReboot"
		Public Const Status_Enable As String = "Enable"
		Public Const Status_Disable As String = "Disable"
		Public Const Status_NotSupported As String = "NotSupported"
		Public Const Status_Unidentifed As String = "Unidentifed"
		Public Const FunctionCode_FEK1 As String = "LK-101"
		Public Const FunctionCode_FEK2 As String = "LK-102"
		Public Const FunctionCode_FEK3 As String = "LK-103"

		Private myFunctionCode As String = ""
		Public Property FunctionCode() As String
			Get
				Return myFunctionCode
			End Get
			Set
				myFunctionCode = Value
			End Set
		End Property

		''' <summary>
		''' A new record starts as Status_Unidentifed, so IsEnable stays False until a status is
		''' assigned.
		''' </summary>
		Private myStatus As String = Status_Unidentifed
		Public Property Status() As String
			Get
				Return myStatus
			End Get
			Set
				myStatus = Value
			End Set
		End Property


		'copy
		Public Function Copy() As CFunctionStatus
			Dim returnValue As New CFunctionStatus
			With returnValue
				.FunctionCode = Me.FunctionCode
				.Status = Me.Status
			End With
			Return returnValue
		End Function

		'equals
		Public Overloads Function Equals(ByVal objInfo As CFunctionStatus) As Boolean
			With objInfo
				If Me.FunctionCode.Equals(.FunctionCode) = False Then
					Return False
				End If
				If Me.Status.Equals(.Status) = False Then
					Return False
				End If
			End With
			Return True
		End Function

		Public ReadOnly Property IsEnable() As Boolean
			Get
				' Only the exact text "Enable" counts; "enable" or "WaitReboot" give False,
				' because the comparison is ordinal and case-sensitive.
				If Me.Status Is Nothing Then
					Return False
				End If

				If Status_Enable.Equals(Me.Status) Then
					Return True
				End If

				Return False
			End Get
		End Property
	End Class
#End Region

#Region "CFunctionStatusList"
	''' <summary>
	''' Function Status List
	''' </summary>
	<XmlType(TypeName := "FunctionStatusList")> _
	Public Class CFunctionStatusList
		Inherits CollectionBase

		Default Public Property Item(ByVal index As Integer) As CFunctionStatus
			Get
				Return CType(List(index), CFunctionStatus)
			End Get
			Set(ByVal value As CFunctionStatus)
				List(index) = value
			End Set
		End Property

		Public Function Add(ByVal value As CFunctionStatus) As Integer
			Return List.Add(value)
		End Function

		''' <summary>
		''' IndexOf, Contains and Remove match by reference, because CFunctionStatus keeps the
		''' inherited Object.Equals.
		''' </summary>
		Public Function IndexOf(ByVal value As CFunctionStatus) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CFunctionStatus)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CFunctionStatus)
			List.Remove(value)
		End Sub

		Public Shadows Function Contains(ByVal value As CFunctionStatus) As Boolean
			Return List.Contains(value)
		End Function

		'copy
		Public Function Copy() As CFunctionStatusList
			Dim returnValue As New CFunctionStatusList

			For i As Integer = 0 To Count - 1
				returnValue.Add(Item(i).Copy())
			Next

			Return returnValue
		End Function

		'equals
		Public Overloads Function Equals(ByVal objInfo As CFunctionStatusList) As Boolean
			' Nothing yields False; otherwise both lists must be the same length and hold
			' field-equal records at each position.
			If objInfo Is Nothing Then
				Return False
			End If

			If objInfo.Count <> Me.Count Then
				Return False
			End If

			For i As Integer = 0 To Count - 1
				If objInfo(i).Equals(Item(i)) = False Then
					Return False
				End If
			Next

			Return True
		End Function

	End Class

#End Region


End Namespace
