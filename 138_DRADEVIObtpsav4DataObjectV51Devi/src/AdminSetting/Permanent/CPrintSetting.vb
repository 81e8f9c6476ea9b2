' Groups an administrator's persistent print settings. It holds nested setting objects for
' general, PCL, PostScript, TIFF, USB printing and driver passwords, plus one string for PSWC
' direct print. Copy clones each nested object through its own Copy and assigns the string, and
' Equals compares the same seven members in the same order, stopping at the first difference.
' IsPswcDirectPrint is an XmlIgnore Boolean view over PswcDirectPrint. A new member must be added
' to both Copy and Equals.
Namespace AdminSetting.Permanent

    Public Class CPrintSetting

        ''' <summary>
        ''' Nested settings are created up front, so Copy and Equals can dereference them without
        ''' Nothing checks. Storing Nothing through a setter makes both methods throw.
        ''' </summary>
        Private myGeneralSetting As New Parameter.CGeneralSetting
        Public Property GeneralSetting() As Parameter.CGeneralSetting
            Get
                Return Me.myGeneralSetting
            End Get
            Set(ByVal value As Parameter.CGeneralSetting)
                Me.myGeneralSetting = value
            End Set
        End Property

        Private myPclSetting As New Parameter.CPclSetting
        Public Property PclSetting() As Parameter.CPclSetting
            Get
                Return Me.myPclSetting
            End Get
            Set(ByVal value As Parameter.CPclSetting)
                Me.myPclSetting = value
            End Set
        End Property

        Private myPsSetting As New Parameter.CPsSetting
        Public Property PsSetting() As Parameter.CPsSetting
            Get
                Return Me.myPsSetting
            End Get
            Set(ByVal value As Parameter.CPsSetting)
                Me.myPsSetting = value
            End Set
        End Property

        Private myTiffSetting As New Parameter.CTiffSetting
        Public Property TiffSetting() As Parameter.CTiffSetting
            Get
                Return Me.myTiffSetting
            End Get
            Set(ByVal value As Parameter.CTiffSetting)
                Me.myTiffSetting = value
            End Set
        End Property

        Private myUsbPrint As New Parameter.CUsbPrint
        Public Property UsbPrint() As Parameter.CUsbPrint
            Get
                Return Me.myUsbPrint
            End Get
            Set(ByVal value As Parameter.CUsbPrint)
                Me.myUsbPrint = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as an empty string, which is neither On nor Off. IsPswcDirectPrint reads this
        ''' empty default as True.
        ''' </summary>
        Private myPswcDirectPrint As String = "" 'ver4.0.0.0\import ver2\all_models\DataObject 対応
        Public Property PswcDirectPrint() As String
            Get
                Return Me.myPswcDirectPrint
            End Get
            Set(ByVal value As String)
                Me.myPswcDirectPrint = value
            End Set
        End Property

        Private myDriverPasswordSetting As New Parameter.CDriverPasswordSetting
        Public Property DriverPasswordSetting() As Parameter.CDriverPasswordSetting
            Get
                Return Me.myDriverPasswordSetting
            End Get
            Set(ByVal value As Parameter.CDriverPasswordSetting)
                Me.myDriverPasswordSetting = value
            End Set
        End Property
        '⑥add↓ zz対応
        Public Function Copy() As CPrintSetting
            ' The string member is assigned directly because strings are immutable. Each nested
            ' object is replaced by the result of its own Copy.
            Dim obj As New CPrintSetting
            With obj
                .GeneralSetting = Me.GeneralSetting.Copy
                .PclSetting = Me.PclSetting.Copy
                .PsSetting = Me.PsSetting.Copy
                .TiffSetting = Me.TiffSetting.Copy
                .UsbPrint = Me.UsbPrint.Copy
                .PswcDirectPrint = Me.PswcDirectPrint
                .DriverPasswordSetting = Me.DriverPasswordSetting.Copy
            End With
            Return obj
        End Function
        '⑥add↑ 

        '⑨add↓ zz対応
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            ' objInfo must not be Nothing. Nested members are compared by their own Equals.
            ' PswcDirectPrint is compared ordinally and case-sensitively, so "" and "Off" count as
            ' different even though neither reads as On.
            With objInfo
                If Not Me.GeneralSetting.Equals(.GeneralSetting) Then Return False
                If Not Me.PclSetting.Equals(.PclSetting) Then Return False
                If Not Me.PsSetting.Equals(.PsSetting) Then Return False
                If Not Me.TiffSetting.Equals(.TiffSetting) Then Return False
                If Not Me.UsbPrint.Equals(.UsbPrint) Then Return False
                If Not Me.PswcDirectPrint.Equals(.PswcDirectPrint) Then Return False 'ver4.0.0.0\import ver2\all_models\DataObject 対応
                If Not Me.DriverPasswordSetting.Equals(.DriverPasswordSetting) Then Return False
            End With
            Return True
        End Function
        '⑨add↑ 

        'ver4.0.0.0\import ver2\all_models\DataObject 対応↓
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Only the exact string Off yields False. The empty default, On, Nothing and any
                ' other text all yield True; for example, a fresh instance reports True. Unlike a
                ' normalizing getter, this one never writes to the field.
                If Me.myPswcDirectPrint = "Off" Then
                    Return False
                End If
                Return True
            End Get
            Set(value As Boolean)
                ' The setter writes the literals On or Off, after which the getter round-trips the
                ' value.
                If (value = True) Then
                    Me.myPswcDirectPrint = "On"
                Else
                    Me.myPswcDirectPrint = "Off"
                End If
            End Set
        End Property
        'ver4.0.0.0\import ver2\all_models\DataObject 対応↑

    End Class

End Namespace
