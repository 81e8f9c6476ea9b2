' Groups the print part of the permanent admin settings: six nested parameter objects and one
' string flag, PswcDirectPrint, which has a Boolean view kept out of XML. With no XmlType
' attribute, the serializer uses the class name as the type name. Copy and Equals visit the same
' seven members, the nested ones through their own Copy and Equals and the string directly.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    Public Class CPrintSetting

#Region "Items - GeneralSetting"

        ''' <summary>
        ''' Every nested setting is created with the instance, so Copy and Equals can dereference
        ''' each one without a check. Setting any of them to Nothing makes those methods throw.
        ''' </summary>
        Private myGeneralSetting As Parameter.CGeneralSetting = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CGeneralSetting '-- MOD-IN 2012/12/28
        Public Property GeneralSetting() As Parameter.CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal Value As Parameter.CGeneralSetting)
                myGeneralSetting = Value
            End Set
        End Property

#End Region

#Region "Items - PclSetting"

        '-- MOD-IN 2012/12/28 >>>>
        Private myPclSetting As Parameter.CPclSetting = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CPclSetting '-- MOD-IN 2012/12/28
        Public Property PclSetting() As Parameter.CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal Value As Parameter.CPclSetting)
                myPclSetting = Value
            End Set
        End Property
        '-- MOD-IN 2012/12/28 <<<<

#End Region

#Region "Items - PsSetting"

        '-- MOD-IN 2012/12/28 >>>>
        Private myPsSetting As Parameter.CPsSetting = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CPsSetting '-- MOD-IN 2012/12/28 
        Public Property PsSetting() As Parameter.CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal Value As Parameter.CPsSetting)
                myPsSetting = Value
            End Set
        End Property
        '-- MOD-IN 2012/12/28 <<<<

#End Region

#Region "Items - TiffSetting"

        '-- MOD-IN 2012/12/28 >>>>
        Private myTiffSetting As Parameter.CTiffSetting = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CTiffSetting
        Public Property TiffSetting() As Parameter.CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal Value As Parameter.CTiffSetting)
                myTiffSetting = Value
            End Set
        End Property
        '-- MOD-IN 2012/12/28 <<<<

#End Region

#Region "Items - UsbPrint"

        '-- MOD-IN 2012/12/28 >>>>
        Private myUsbPrint As Parameter.CUsbPrint = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CUsbPrint '-- MOD-IN 2012/12/28 
        Public Property UsbPrint() As Parameter.CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal Value As Parameter.CUsbPrint)
                myUsbPrint = Value
            End Set
        End Property

#End Region

#Region "Items - PswcDirectPrint"

        ''' <summary>
        ''' Starts empty rather than Off, so a new instance reports IsPswcDirectPrint as True until
        ''' the flag is explicitly set.
        ''' </summary>
        Private myPswcDirectPrint As String = ""
        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal Value As String)
                myPswcDirectPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean view sharing the PswcDirectPrint field. XmlIgnore keeps the serialized form to
        ''' the string alone.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' VB string = treats Nothing like "", so only the exact text Off yields False. For
                ' example "", Nothing, "On" and "off" all give True. Unlike the power flags,
                ' reading here never rewrites the field.
                If Me.myPswcDirectPrint = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Setting always stores one of the two literals, replacing the initial empty
                ' string. From then on, IsPswcDirectPrint and the stored text agree exactly.
                If Value Then
                    Me.myPswcDirectPrint = "On"
                Else
                    Me.myPswcDirectPrint = "Off"
                End If
            End Set
        End Property

#End Region

#Region "Items - DriverPasswordSetting"

        Private myDriverPasswordSetting As Parameter.CDriverPasswordSetting = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CDriverPasswordSetting '-- MOD-IN 2012/12/28
        Public Property DriverPasswordSetting() As Parameter.CDriverPasswordSetting
            Get
                Return myDriverPasswordSetting
            End Get
            Set(ByVal Value As Parameter.CDriverPasswordSetting)
                myDriverPasswordSetting = Value
            End Set
        End Property

#End Region

#Region "Methods"

        Public Function Copy() As CPrintSetting
            ' Nested settings are replaced by the results of their own Copy. The string is
            ' assigned directly, which is enough because strings are immutable.
            Dim objNew As New CPrintSetting
            With objNew
                .GeneralSetting = Me.GeneralSetting.Copy
                .PclSetting = Me.PclSetting.Copy
                .PsSetting = Me.PsSetting.Copy
                .TiffSetting = Me.TiffSetting.Copy
                .UsbPrint = Me.UsbPrint.Copy
                .PswcDirectPrint = Me.PswcDirectPrint
                .DriverPasswordSetting = Me.DriverPasswordSetting.Copy
            End With
            Return objNew
        End Function

        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            ' Compares member by member and returns False at the first difference. A Nothing
            ' objInfo throws at the first access under With, and so does a Nothing member on this
            ' instance.
            With objInfo
                If Not Me.GeneralSetting.Equals(.GeneralSetting) Then
                    Return False
                End If
                If Not Me.PclSetting.Equals(.PclSetting) Then
                    Return False
                End If
                If Not Me.PsSetting.Equals(.PsSetting) Then
                    Return False
                End If
                If Not Me.TiffSetting.Equals(.TiffSetting) Then
                    Return False
                End If
                If Not Me.UsbPrint.Equals(.UsbPrint) Then
                    Return False
                End If
                ' Compared as text, so "" and "On" count as different here even though
                ' IsPswcDirectPrint reports True for both.
                If Not Me.PswcDirectPrint.Equals(.PswcDirectPrint) Then
                    Return False
                End If
                If Not Me.DriverPasswordSetting.Equals(.DriverPasswordSetting) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
