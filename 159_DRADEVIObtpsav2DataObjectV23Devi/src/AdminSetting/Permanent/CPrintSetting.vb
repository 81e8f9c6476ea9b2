' Groups four permanent print-setting blocks: general, Pcl, Ps and Tiff. Each is created with its
' default constructor, so no member starts as Nothing. Copy fills a fresh instance with each
' block's own Copy, and Equals asks each block's Equals in turn, so both depend wholly on how the
' child types define copying and equality. XmlType sets the XML namespace used when the serializer
' handles this type.
#Region " Import Namespace "

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

#End Region


Namespace AdminSetting.Permanent

	<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
	Public Class CPrintSetting

		Private myGeneralSetting As CGeneralSetting = New CGeneralSetting
		Private myPclSetting As CPclSetting = New CPclSetting
		Private myPsSetting As CPsSetting = New CPsSetting
		Private myTiffSetting As CTiffSetting = New CTiffSetting


		Public Property GeneralSetting() As CGeneralSetting
			Get
				Return myGeneralSetting
			End Get
			Set(ByVal Value As CGeneralSetting)

				myGeneralSetting = Value
			End Set
		End Property

		Public Property PclSetting() As CPclSetting
			Get
				Return myPclSetting
			End Get
			Set(ByVal Value As CPclSetting)

				myPclSetting = Value
			End Set
		End Property

		Public Property PsSetting() As CPsSetting
			Get
				Return myPsSetting
			End Get
			Set(ByVal Value As CPsSetting)

				myPsSetting = Value
			End Set
		End Property

		Public Property TiffSetting() As CTiffSetting
			Get
				Return myTiffSetting
			End Get
			Set(ByVal Value As CTiffSetting)

				myTiffSetting = Value
			End Set
		End Property


		''' <summary>
		''' The new instance's default children are built first and then replaced by the copies;
		''' objTemp is only an alias for the With block, so clearing it leaves objCopy intact.
		''' </summary>
		Public Function Copy() As CPrintSetting

			Dim objCopy, objTemp As CPrintSetting
			objCopy = New CPrintSetting
			objTemp = objCopy
			With objTemp

				.GeneralSetting = GeneralSetting.Copy
				.PclSetting = PclSetting.Copy
				.PsSetting = PsSetting.Copy
				.TiffSetting = TiffSetting.Copy
			End With
			objTemp = Nothing
			Return objCopy
		End Function

		''' <summary>
		''' Returns False at the first block whose Equals fails; a null argument throws
		''' NullReferenceException.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPrintSetting) As Boolean

			Dim objTarget As CPrintSetting = objInfo
			If (Not Me.GeneralSetting.Equals(objTarget.GeneralSetting)) Then
				Return (False)

			ElseIf (Not Me.PclSetting.Equals(objTarget.PclSetting)) Then
				Return (False)

			ElseIf (Not Me.PsSetting.Equals(objTarget.PsSetting)) Then
				Return (False)

			ElseIf (Not Me.TiffSetting.Equals(objTarget.TiffSetting)) Then
				Return (False)
			Else
				objTarget = Nothing
				Return (True)
			End If
		End Function
    End Class
    
End Namespace
