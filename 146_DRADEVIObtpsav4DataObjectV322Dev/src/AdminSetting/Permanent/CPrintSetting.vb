' Groups five child print setting objects, each created as a default instance, so a new object is
' complete without further setup. Copy gives the new instance each child's own Copy result. Equals
' asks each child in field order and stops at the first one that differs.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Without an XmlType attribute, XmlSerializer uses the class name as the XML type name, unlike
    ''' CPower and CPermanentFax.
    ''' </summary>
    Public Class CPrintSetting
        ''' <summary>
        ''' Each field starts with a new default child, so Copy and Equals can call into every child
        ''' without null checks unless a setter stores Nothing.
        ''' </summary>
        Private myGeneralSetting As New CGeneralSetting
        Private myPclSetting As New CPclSetting
        Private myPsSetting As New CPsSetting
        Private myTiffSetting As New CTiffSetting
        Private myUsbPrint As New CUsbPrint

        Public Property GeneralSetting() As CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal value As CGeneralSetting)
                myGeneralSetting = value
            End Set
        End Property

        Public Property PclSetting() As CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal value As CPclSetting)
                myPclSetting = value
            End Set
        End Property

        Public Property PsSetting() As CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal value As CPsSetting)
                myPsSetting = value
            End Set
        End Property

        Public Property TiffSetting() As CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal value As CTiffSetting)
                myTiffSetting = value
            End Set
        End Property

        Public Property UsbPrint() As CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal value As CUsbPrint)
                myUsbPrint = value
            End Set
        End Property

        ''' <summary>
        ''' Each default child from New is replaced by the matching child's Copy result. A child
        ''' left out here would keep its default in the copy instead of this object's values.
        ''' </summary>
        Public Function Copy() As CPrintSetting
            Dim objInfo As New CPrintSetting()
            With objInfo
                .GeneralSetting = Me.GeneralSetting.Copy()
                .PclSetting = Me.PclSetting.Copy()
                .PsSetting = Me.PsSetting.Copy()
                .TiffSetting = Me.TiffSetting.Copy()
                .UsbPrint = Me.UsbPrint.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' The order is GeneralSetting, PclSetting, PsSetting, TiffSetting, UsbPrint. Two objects
        ''' that differ only in UsbPrint pass four checks and fail at the fifth. Passing Nothing
        ''' throws NullReferenceException at the first check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            With objInfo
                If Me.GeneralSetting.Equals(.GeneralSetting) = False Then Return False
                If Me.PclSetting.Equals(.PclSetting) = False Then Return False
                If Me.PsSetting.Equals(.PsSetting) = False Then Return False
                If Me.TiffSetting.Equals(.TiffSetting) = False Then Return False
                If Me.UsbPrint.Equals(.UsbPrint) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
