' Holds the TSI forwarding settings: permission, the action when the designated box is missing,
' the box number, a collection of per-entry settings, a print-after-receive flag and a second
' configuration object. CTsiInf below is a smaller variant built around one CTsiSetting. Both
' classes expose private fields as properties, copy child objects through their own Copy, and
' compare members in order in Equals, stopping at the first mismatch. The IsLinkedTo queries scan
' TsiList and return True at the first entry whose own check succeeds.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	Public Class CTsi
		' 許可
		Private myEnable As String = "False"
		' 指定BOXが存在しない時の動作
		Private myNotExistSpecifiedBox As String = ""
		' 指定BOX番号
		Private myBoxNo As String = ""
		' TSI設定情報
		Private myTsiList As New CTsiCollection()
		' 1部印刷後に印刷／転送／蓄積実行
		Private myPrintAfterReceived As String = ""
		' TSI設定情報
		Private myTsiConfiguration2 As New CTsiConfiguration2()
		
		''' <summary>
		''' Private On/Off texts used only by IsPrintAfterReceived. They repeat the values of
		''' CSecurity.COMMON_ON/OFF.
		''' </summary>
		Private Const COMMON_ON As String = "On"
		Private Const COMMON_OFF As String = "Off"
        
        ''' <exclude/>
		Public Property Enable() As String
		    Get
		        ' Kept as text starting at "False". This class offers no Boolean view of it.
		        Return myEnable
		    End Get
		    Set(value as String)
		        myEnable = value
		    End Set
		End Property
		
        ''' <exclude/>
		Public Property NotExistSpecifiedBox() As String
		    Get
		        Return myNotExistSpecifiedBox
		    End Get
		    Set(value as String)
		        myNotExistSpecifiedBox = value
		    End Set
		End Property
		
        ''' <exclude/>
		Public Property BoxNo() As String
		    Get
		        Return myBoxNo
		    End Get
		    Set(value as String)
		        myBoxNo = value
		    End Set
		End Property
		
        ''' <exclude/>
		Public Property TsiList() As CTsiCollection
		    Get
		        ' Returns the live collection that the IsLinkedTo methods iterate, so entries
		        ' added through it are seen by those queries.
		        Return myTsiList
		    End Get
		    Set(value as CTsiCollection)
		        myTsiList = value
		    End Set
		End Property
		
        ''' <exclude/>
		Public Property PrintAfterReceived() As String
		    Get
		        Return myPrintAfterReceived
		    End Get
		    Set(value as String)
		        myPrintAfterReceived = value
		    End Set
		End Property
		
        ''' <exclude/>
		Public Property TsiConfiguration2() As CTsiConfiguration2
		    Get
		        Return myTsiConfiguration2
		    End Get
		    Set(value as CTsiConfiguration2)
		        myTsiConfiguration2 = value
		    End Set
		End Property
		
        ''' <exclude/>
		Public Sub New()
		End Sub
		
        ''' <exclude/>
		Public Function Copy() As CTsi
			Dim ret As New CTsi()
			
			With ret
				.Enable = Me.Enable
				.NotExistSpecifiedBox = Me.NotExistSpecifiedBox
				.BoxNo = Me.BoxNo
				' TsiList and TsiConfiguration2 are copied through their own Copy, so the new
				' instance holds its own child references. The strings are assigned directly.
				.TsiList = Me.TsiList.Copy()
				.PrintAfterReceived = Me.PrintAfterReceived
				.TsiConfiguration2 = Me.TsiConfiguration2.Copy()
			End With
			
			Return ret
		End Function
		
		'===========================================================================
		' Summary   : 内容を比較する。
		'           : 
		' Parameters: CTsi
		' Returns   : 
		'===========================================================================
        Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean
			' String members use an ordinal, case-sensitive comparison. TsiList and
			' TsiConfiguration2 defer to their own Equals. objInfo and this side's members must be
			' non-Nothing.
			With DirectCast(objInfo, CTsi)
				If Not Me.Enable.Equals( .Enable) Then
					Return False
				End If
				If Not Me.NotExistSpecifiedBox.Equals( .NotExistSpecifiedBox) Then
					Return False
				End If
				If Not Me.BoxNo.Equals( .BoxNo) Then
					Return False
				End If
				If Not Me.TsiList.Equals( .TsiList) Then
					Return False
				End If
				If Not Me.PrintAfterReceived.Equals( .PrintAfterReceived) Then
					Return False
				End If
				If Not Me.TsiConfiguration2.Equals( .TsiConfiguration2) Then
					Return False
				End If
			End With
			
			Return True
		End Function
		
        ''' <summary>既に宛先リストに登録されている短縮No.に関連づけられた転送設定があればtrueを返す。</summary>
        Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean
		    ' Returns at the first setting linked to abbrNo. An empty TsiList returns False, and
		    ' each element must convert to CTsiSetting for the For Each to proceed.
		    For Each tsiSetting As CTsiSetting In TsiList
				If tsiSetting.IsLinkedToAbbr(abbrNo) Then
					Return True
				End If
			Next tsiSetting
			Return False
		End Function
		
		''' <summary>既に宛先リストに登録されているグループ短縮No.に関連づけられた転送設定があればtrueを返す。</summary>
	    Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean
		    ' Same first-match scan as IsLinkedToAbbr, using each setting's group-abbreviation
		    ' check.
		    For Each tsiSetting As CTsiSetting In TsiList
				If tsiSetting.IsLinkedToGroupAbbr(groupAbbrNo) Then
					Return True
				End If
			Next tsiSetting
			Return False
		End Function
		
		''' <summary>転送設定で指定登録されているBOX IDと一致したBOXが存在すればtrueを返す。</summary>	
		Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
		    ' Same first-match scan, using each setting's box check against boxID.
		    For Each tsiSetting As CTsiSetting In TsiList
				If tsiSetting.IsLinkedToBox(boxID) Then
					Return True
				End If
			Next tsiSetting
			Return False
		End Function
	
		''' <exclude/>
		<XmlIgnore()> _
		Public Property IsPrintAfterReceived() As Boolean
		    Get
				' Unlike CSecurity's On/Off getters, this one leaves an empty field unchanged and
				' just returns False. Only an exact "On" returns True.
				If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length = 0 Then
					Return False
				ElseIf myPrintAfterReceived.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
		    End Get
		    Set(value As Boolean)
				If value = True Then
					' The setter stores only "On" or "Off", so after any assignment the field is
					' never empty.
					myPrintAfterReceived = COMMON_ON
				Else
					myPrintAfterReceived = COMMON_OFF
				End If
		    End Set
		End Property
		
	End Class
	
	''' <summary>
	''' Single-setting form: one CTsiSetting exposed as SetTsiInf, plus Enable and
	''' NotExistSpecifiedBox texts.
	''' </summary>
	Public Class CTsiInf
		Private myEnable As String = "False"
		''' <summary>
		''' Defaults differ from CTsi: here the missing-box action starts as "Print", while CTsi
		''' starts with an empty string.
		''' </summary>
		Private myNotExistSpecifiedBox As String = "Print"
		Private myTsiSetting As New CTsiSetting()
		
        ''' <exclude/>
		Public Property Enable() As String
		    Get
		        Return myEnable
		    End Get
		    Set(value as String)
		        myEnable = value
		    End Set
		End Property
		
        ''' <exclude/>
		Public Property NotExistSpecifiedBox() As String
		    Get
		        Return myNotExistSpecifiedBox
		    End Get
		    Set(value as String)
		        myNotExistSpecifiedBox = value
		    End Set
		End Property
		
        ''' <exclude/>
		Public Property SetTsiInf() As CTsiSetting
		    Get
		        ' Returns the live CTsiSetting, not a copy.
		        Return myTsiSetting
		    End Get
		    Set(value as CTsiSetting)
		        myTsiSetting = value
		    End Set
		End Property
		
        ''' <exclude/>
		Public Sub New()
		End Sub
		
        ''' <exclude/>
		Public Function Copy() As CTsiInf
			Dim ret As New CTsiInf()
			
			With ret
				.Enable = Me.Enable
				.NotExistSpecifiedBox = Me.NotExistSpecifiedBox
				' The setting is copied through CTsiSetting.Copy rather than shared.
				.SetTsiInf = Me.SetTsiInf.Copy()
			End With
			
			Return ret
		End Function
		
		'===========================================================================
		' Summary   : 内容を比較する。
		'           : 
		' Parameters: CTsiInf
		' Returns   : 
		'===========================================================================
        Public Overloads Function Equals(ByVal objInfo As CTsiInf) As Boolean
			' Compares Enable, then NotExistSpecifiedBox, then the setting via its own Equals.
			' Strings are compared ordinally and case-sensitively.
			With DirectCast(objInfo, CTsiInf)
				If Not Me.Enable.Equals( .Enable) Then
					Return False
				End If
				If Not Me.NotExistSpecifiedBox.Equals( .NotExistSpecifiedBox) Then
					Return False
				End If
				If Not Me.SetTsiInf.Equals( .SetTsiInf) Then
					Return False
				End If
			End With
			
			Return True
		End Function
		
	End Class
End Namespace
