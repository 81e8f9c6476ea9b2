' Represents one address-book entry: its common info, abbreviation (destination) data, program
' data and detail info. It can also hold an optional nested sub-address entry of the same type,
' along with edit and status fields. Equals and Copy go through every part and recurse into
' SubAddress. The display helpers split OneTouchNo into groups of 15 to get a tab name and a
' position from 1 to 15. GetAddressPhone and SetAddressPhone send one address string to the
' SendInfo member chosen by ComMode.
Option Strict On
Namespace ABU.Data.Info

	Public Class CABUDataInfo
		''' <summary>
		''' The values EditMode holds: 0 empty slot, 1 changed, 2 added, 3 read from the device, 4 deleted.
		''' </summary>
		Public Enum EEditMode
			None = 0
			Change = 1
			Add = 2
			Read = 3
			Delete = 4
		End Enum

		''' <summary>
		''' Read by CABUDataCollection.EntryCount.
		''' </summary>
		Public Entry As Boolean = False
		''' <summary>
		''' Stores EEditMode values as a plain Integer.
		''' </summary>
		Public EditMode As Integer = 0
		Public Info As New Parameter.CCommonInfo
		Public Abbr As New Parameter.CAbbrInfo
		Public Program As New Parameter.CProgramInfo
		''' <summary>
		''' Nothing when the entry has no sub-address.
		''' </summary>
		Public SubAddress As CABUDataInfo = Nothing
		Public DetailInfo As New Parameter.CDetailInfo
		Public DataStatus As ABU.Const.ABUEnum.EABUDataStatus = ABU.Const.ABUEnum.EABUDataStatus.OK
		Public StatusResource As String = ""

		Public Sub New()

		End Sub

		''' <summary>
		''' SetDefault runs only for a non-Nothing argument; otherwise the fields keep their initial
		''' values.
		''' </summary>
		Public Sub New(ByVal objABUDeviceInformation As Parameter.CABUDeviceInformation)
			If Not objABUDeviceInformation Is Nothing Then
				SetDefault(objABUDeviceInformation)
			End If
		End Sub

		''' <summary>
		''' Checks the parts in order and stops at the first difference. Entry and EditMode are not
		''' compared, so entries that differ only in those two fields are equal.
		''' </summary>
		Public Function Equals(ByVal oABUDataInfo As CABUDataInfo) As Boolean
			Dim ABUDataInfoTemp As CABUDataInfo = oABUDataInfo

			If Me.Info.Equals(ABUDataInfoTemp.Info) = False Then
				Return False
			End If

			If Me.AbbrEquals(oABUDataInfo) = False Then
				Return False
			End If

			If Me.ProgramEquals(oABUDataInfo) = False Then
				Return False
			End If

			If Me.DetailInfo.Equals(ABUDataInfoTemp.DetailInfo) = False Then
				Return False
			End If

			If Me.DataStatus.Equals(ABUDataInfoTemp.DataStatus) = False Then
				Return False
			End If

			If Me.StatusResource.Equals(ABUDataInfoTemp.StatusResource) = False Then
				Return False
			End If

			' Both Nothing means equal and exactly one Nothing means unequal. Only when both are
			' present does the check recurse into the sub-address.
			If Me.SubAddress Is Nothing And ABUDataInfoTemp.SubAddress Is Nothing Then
				Return True
			End If

			If Me.SubAddress Is Nothing Or ABUDataInfoTemp.SubAddress Is Nothing Then
				Return False
			End If

			Return Me.SubAddress.Equals(ABUDataInfoTemp.SubAddress)
		End Function

		Public Function AbbrEquals(ByVal oABUDataInfo As CABUDataInfo) As Boolean
			Dim tmpABUDataInfo As CABUDataInfo = oABUDataInfo

			Return Me.Abbr.Equals(tmpABUDataInfo.Abbr)
		End Function

		Public Function ProgramEquals(ByVal oABUDataInfo As CABUDataInfo) As Boolean
			Dim tmpABUDataInfo As CABUDataInfo = oABUDataInfo

			Return Me.Program.Equals(tmpABUDataInfo.Program)
		End Function

		''' <summary>
		''' Every part is copied through its own Copy.
		''' </summary>
		Public Function Copy() As CABUDataInfo
			Dim tempABUDataInfo As CABUDataInfo = New CABUDataInfo

			tempABUDataInfo.EditMode = Me.EditMode
			tempABUDataInfo.Entry = Me.Entry
			tempABUDataInfo.Info = Me.Info.Copy
			tempABUDataInfo.Abbr = Me.Abbr.Copy
			tempABUDataInfo.Program = Me.Program.Copy
			tempABUDataInfo.DataStatus = Me.DataStatus
			tempABUDataInfo.StatusResource = Me.StatusResource
			tempABUDataInfo.DetailInfo = Me.DetailInfo.Copy
			' The sub-address object is copied, so the copy and the source do not share it.
			If Not Me.SubAddress Is Nothing Then tempABUDataInfo.SubAddress = Me.SubAddress.Copy

			Return tempABUDataInfo
		End Function

		''' <summary>
		''' Clears the program slots, then hands defaults to each part in turn.
		''' </summary>
		Public Sub SetDefault(ByVal objABUDeviceInformation As Parameter.CABUDeviceInformation)
			Dim n As Integer
			For n = 0 To (Me.Abbr.OnProgram.Length - 1)
				Me.Abbr.OnProgram(n) = ""
			Next

			Me.Abbr.SendInfo.SetDefault()
			Me.Program.SetDefault(objABUDeviceInformation)
			Me.DetailInfo.SetDefault()
		End Sub

		''' <summary>
		''' "37" gives 37 / 15 = 2.46, Fix gives 2, and the result is sNames(2). An empty number
		''' gives sNames(0). sNames needs at least OneTouchNo \ 15 + 1 elements.
		''' </summary>
		Public Function GetIndexName(ByVal sNames() As String) As String
			If Me.Info.OneTouchNo = "" Then
				Return sNames(0)
			Else
				Return sNames(CInt(Fix((CDbl(Me.Info.OneTouchNo) / 15))))
			End If
		End Function

		''' <summary>
		''' "37" gives 37 Mod 15 = 7, plus 1, which is "8". The result is always from 1 to 15, and
		''' "0" only for an empty number.
		''' </summary>
		Public Function GetNumber() As String
			If Me.Info.OneTouchNo = "" Then
				Return "0"
			Else
				Return CStr(CInt(Me.Info.OneTouchNo) Mod 15 + 1)
			End If
		End Function

		''' <summary>
		''' "37" gives sNames(2) &amp; "- 8", because PadLeft pads with a space.
		''' </summary>
		Public Function GetOneTouch(ByVal sNames() As String) As String
			Return GetIndexName(sNames) & "-" & GetNumber.PadLeft(2)
		End Function

		Public Function GetName() As String
			Select Case Me.Info.OneTouchType
				Case "TAN"
					Return Info.TanName
				Case "PRO"
					Return Info.ProName
				Case Else
					Return ""
			End Select
		End Function

		''' <summary>
		''' The three G3 modes share G3.Phone. An unknown mode returns "".
		''' </summary>
		Public Function GetAddressPhone() As String
			Dim objTempSendInfo As Parameter.CSendInfo
			objTempSendInfo = Me.Abbr.SendInfo
			Select Case Me.Info.ComMode
				Case "PC(Email)"
					Return objTempSendInfo.EmailToPC.Address
				Case "ScanToFTP"
					Return objTempSendInfo.ScanToServer.IP_Address
				Case "ScanToHDD"
					Return objTempSendInfo.ScanToHDD.UserBoxID
				Case "Scanner"
					Return objTempSendInfo.Scanner.IP_HostName
				Case "G3", "G3-1", "G3-2"
					Return objTempSendInfo.G3.Phone
				Case "E-mail"
					Return objTempSendInfo.Email.Address
				Case "LAN-FAX"
					Return objTempSendInfo.LanFax.IP_HostName
				Case "IP-Relay"
					Return objTempSendInfo.IPRelay.Phone
				Case "PC(SMB)"
					Return objTempSendInfo.PCSMB.IP_HostName
				Case "SIP-FAX"
					Return objTempSendInfo.SipFax.Phone
				Case Else
					Return ""
			End Select
		End Function

		Public Sub SetAddressPhone(ByVal sAddressPhone As String)
			Dim objTempSendInfo As Parameter.CSendInfo
			objTempSendInfo = Me.Abbr.SendInfo

			' Modes not listed here change nothing.
			Select Case Me.Info.ComMode
				Case "PC(Email)"
					objTempSendInfo.EmailToPC.Address = sAddressPhone
				Case "ScanToFTP"
					objTempSendInfo.ScanToServer.IP_Address = sAddressPhone
				Case "ScanToHDD"
					objTempSendInfo.ScanToHDD.UserBoxID = sAddressPhone
				Case "Scanner"
					objTempSendInfo.Scanner.IP_HostName = sAddressPhone
				Case "G3", "G3-1", "G3-2"
					objTempSendInfo.G3.Phone = sAddressPhone
				Case "E-mail"
					objTempSendInfo.Email.Address = sAddressPhone
				Case "LAN-FAX"
					objTempSendInfo.LanFax.IP_HostName = sAddressPhone
				Case "IP-Relay"
					objTempSendInfo.IPRelay.Phone = sAddressPhone
				Case "PC(SMB)"
					objTempSendInfo.PCSMB.IP_HostName = sAddressPhone
				Case "SIP-FAX"
					objTempSendInfo.SipFax.Phone = sAddressPhone
			End Select
			objTempSendInfo = Nothing
		End Sub

        ''' <summary>
        ''' "7" gives "007" and longer numbers stay as they are. Nothing gives "".
        ''' </summary>
        Public ReadOnly Property OneTouchNoFormatted() As String
            Get
                If (Me.Info.OneTouchNo Is Nothing) Then
                    Return ""
                Else
                    Return Me.Info.OneTouchNo.PadLeft(3, "0"c)
                End If
            End Get
        End Property

        ''' <summary>
        ''' "12" gives 12, while Nothing, "" or "abc" give -1. NumberStyles.Integer accepts a sign
        ''' and surrounding white space.
        ''' </summary>
        Public ReadOnly Property OneTouchNoAsInt() As Int32
            Get
                If (Me.Info.OneTouchNo Is Nothing) Then
                    Return -1
                Else
                    Dim outVal As Double
                    If (Double.TryParse(Me.Info.OneTouchNo, Globalization.NumberStyles.Integer, Nothing, outVal) = False) Then
                        Return -1
                    Else
                        Return Convert.ToInt32(Me.Info.OneTouchNo)
                    End If
                End If
            End Get
        End Property

	End Class

End Namespace
