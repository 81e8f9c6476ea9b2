' Describes one paper tray for admin settings by a tray ID, a media type and a nested
' CSpecialSize. Copy and Equals handle the two strings directly and pass the size to
' CSpecialSize.Copy and CSpecialSize.Equals. This means a copy or comparison also reaches down
' into the size's dimension.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' AdminSetting用用 TRAY設定
	''' </summary>
	''' <remarks></remarks>
	<XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CTraySetting
		Private myTrayID As String = ""
		''' <summary>
		'''  TrayID
		''' </summary>
		''' <remarks></remarks>
		Public Property TrayID() As String
			Get
				Return (myTrayID)
			End Get
			Set(ByVal value As String)
				myTrayID = value
			End Set
		End Property

		Private myMediaType As String = ""
		''' <summary>
		''' MediaType
		''' </summary>
		''' <remarks></remarks>
		Public Property MediaType() As String
			Get
				Return (myMediaType)
			End Get
			Set(ByVal value As String)
				myMediaType = value
			End Set
		End Property
		''' <summary>
		''' Created with the tray so Copy and Equals can use it directly. Setting it to Nothing
		''' makes both raise NullReferenceException.
		''' </summary>
		Private mySpecialSize As CSpecialSize = New CSpecialSize()
		''' <summary>
		''' SpecialSize
		''' </summary>
		''' <remarks></remarks>
		Public Property SpecialSize() As CSpecialSize
            Get
                Return (mySpecialSize)
            End Get
            Set(ByVal value As CSpecialSize)
                mySpecialSize = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

#Region "複写処理"
        ''' <summary>
        ''' 複写処理
        ''' </summary>
        ''' <returns>複写された自身のクローン</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTraySetting
            Dim objNew As New CTraySetting

            With objNew
                .TrayID = Me.TrayID
                .MediaType = Me.MediaType
                ' The size goes through CSpecialSize.Copy, which builds a new CSpecialSize, so
                ' changing the copy's size strings leaves this tray's size untouched.
                .SpecialSize = Me.SpecialSize.Copy()
            End With
            Return (objNew)
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容一致 False:内容不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTraySetting) As Boolean

            With objInfo
                If (Me.TrayID.Equals(.TrayID) = False) Then Return (False)
                If (Me.MediaType.Equals(.MediaType) = False) Then Return (False)
                ' Size equality covers the auto flag, size code, dimension and feed direction,
                ' each checked in CSpecialSize.Equals.
                If (Me.SpecialSize.Equals(.SpecialSize) = False) Then Return (False)
            End With
            Return (True)
        End Function
#End Region

    End Class
End Namespace
