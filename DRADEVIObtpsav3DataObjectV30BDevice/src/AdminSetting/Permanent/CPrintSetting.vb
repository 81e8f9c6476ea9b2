' Groups the print section of the permanent admin settings into four nested objects: general, PCL,
' PS and TIFF settings. Each field starts as a new instance, so a default or deserialized object
' has all four ready. Copy fills a new instance from each nested object's own Copy. Equals
' compares the same four in the same order and returns False at the first difference.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	''' <summary>
	''' 非転送属性：プリント設定
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
	Public Class CPrintSetting

#Region "Declarations"
        Private myGeneralSetting As New CGeneralSetting
        Private myPclSetting As New CPclSetting
#End Region 'Declarations

#Region "Properties"
		Public Property GeneralSetting() As CGeneralSetting
			Get
				Return myGeneralSetting
			End Get
			Set(ByVal Value As CGeneralSetting)
				myGeneralSetting = Value
			End Set
		End Property

        ''' <summary>
        ''' PCL印刷
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PclSetting() As CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal Value As CPclSetting)
                myPclSetting = Value
            End Set
		End Property

        ''' <summary>
        ''' Declared beside its property rather than in the Declarations region; like the other
        ''' fields it starts as a new instance, so PsSetting is not Nothing by default.
        ''' </summary>
        Private myPsSetting As New CPsSetting
        Public Property PsSetting As CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal value As CPsSetting)
                myPsSetting = value
            End Set
        End Property

        Private myTiffSetting As New CTiffSetting
        Public Property TiffSetting As CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal value As CTiffSetting)
                myTiffSetting = value
            End Set
        End Property
#End Region 'Properties

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintSetting
            Dim objInfo As New CPrintSetting

            With objInfo
                ' All four members are taken from their own Copy methods. A new nested setting
                ' needs a line both here and in Equals, or copies and comparisons will ignore it.
                .GeneralSetting = GeneralSetting.Copy
                .PclSetting = PclSetting.Copy
                .PsSetting = PsSetting.Copy
                .TiffSetting = TiffSetting.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            ' Throws NullReferenceException if objInfo or any compared member is Nothing. The
            ' ElseIf chain stops at the first member that differs, so later members are not
            ' examined.
            With objInfo
                If Me.GeneralSetting.Equals(.GeneralSetting) = False Then
                    Return False
                ElseIf Me.PclSetting.Equals(.PclSetting) = False Then
                    Return False
                ElseIf Me.PsSetting.Equals(.PsSetting) = False Then
                    Return False
                ElseIf Me.TiffSetting.Equals(.TiffSetting) = False Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function
#End Region 'Methods
    End Class
End Namespace
