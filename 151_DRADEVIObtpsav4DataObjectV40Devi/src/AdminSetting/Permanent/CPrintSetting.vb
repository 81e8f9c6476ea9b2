' Holds a device's permanent print settings as five child objects: GeneralSetting, PclSetting,
' PsSetting, TiffSetting and UsbPrint. The constructor creates each child, and Copy replaces each
' one with that child's Copy result. Equals asks each child in turn and returns at the first
' difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPrintSetting
        ''' <summary>
        ''' Every child must exist before Copy or Equals runs, because both dereference the children
        ''' without checks. XmlSerializer also starts from these defaults, so any child element
        ''' absent from the XML keeps its default.
        ''' </summary>
        Public Sub New()
            Me.GeneralSetting = New CGeneralSetting
            Me.PclSetting = New CPclSetting
            Me.PsSetting = New CPsSetting
            Me.TiffSetting = New CTiffSetting
            Me.UsbPrint = New CUsbPrint
        End Sub

        Private myGeneralSetting As CGeneralSetting
        Private myPclSetting As CPclSetting
        Private myPsSetting As CPsSetting
        Private myTiffSetting As CTiffSetting
        Private myUsbPrint As CUsbPrint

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
        ''' The copy's constructor defaults are overwritten in the With block. A property added to
        ''' the class but not here would keep its default in the copy instead of the source value.
        ''' </summary>
        Public Function Copy() As CPrintSetting
            Dim objInfo As New CPrintSetting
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
        ''' Returns True only if all five children compare equal. Passing Nothing, or having a child
        ''' of this instance that is Nothing, throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            With objInfo
                If Not Me.GeneralSetting.Equals(.GeneralSetting) Then Return False
                If Not Me.PclSetting.Equals(.PclSetting) Then Return False
                If Not Me.PsSetting.Equals(.PsSetting) Then Return False
                If Not Me.TiffSetting.Equals(.TiffSetting) Then Return False
                If Not Me.UsbPrint.Equals(.UsbPrint) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
