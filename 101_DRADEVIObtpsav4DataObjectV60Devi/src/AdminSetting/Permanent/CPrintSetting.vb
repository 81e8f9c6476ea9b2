' Groups the print settings. The general, Pcl, Ps, Tiff, USB print and driver password settings
' are nested parameter objects, and PswcDirectPrint is a string flag. Copy and Equals walk all
' seven members in the same order: Copy deep-copies each nested object through its Copy, and
' Equals compares each member through its Equals. IsPswcDirectPrint gives a Boolean view of the
' string flag and is left out of the XML.
Namespace AdminSetting.Permanent
    Public Class CPrintSetting
        Private myGeneralSetting As New Parameter.CGeneralSetting
        Private myPclSetting As New Parameter.CPclSetting
        Private myPsSetting As New Parameter.CPsSetting
        Private myTiffSetting As New Parameter.CTiffSetting
        Private myUsbPrint As New Parameter.CUsbPrint
        ''' <summary>
        ''' Starts empty rather than On or Off; IsPswcDirectPrint reads this empty default as True,
        ''' because only Off maps to False.
        ''' </summary>
        Private myPswcDirectPrint As String = ""
        Private myDriverPasswordSetting As New Parameter.CDriverPasswordSetting


        Public Property GeneralSetting() As Parameter.CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal Value As Parameter.CGeneralSetting)
                myGeneralSetting = Value
            End Set
        End Property

        Public Property PclSetting() As Parameter.CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal Value As Parameter.CPclSetting)
                myPclSetting = Value
            End Set
        End Property

        Public Property PsSetting() As Parameter.CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal Value As Parameter.CPsSetting)
                myPsSetting = Value
            End Set
        End Property

        Public Property TiffSetting() As Parameter.CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal Value As Parameter.CTiffSetting)
                myTiffSetting = Value
            End Set
        End Property

        Public Property UsbPrint() As Parameter.CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal Value As Parameter.CUsbPrint)
                myUsbPrint = Value
            End Set
        End Property

        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal Value As String)
                myPswcDirectPrint = Value
            End Set
        End Property

        Public Property DriverPasswordSetting() As Parameter.CDriverPasswordSetting
            Get
                Return myDriverPasswordSetting
            End Get
            Set(ByVal Value As Parameter.CDriverPasswordSetting)
                myDriverPasswordSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Deep copy; each nested setting must expose Copy and must not be Nothing, or this raises
        ''' NullReferenceException. The string is shared, which is harmless since strings are
        ''' immutable.
        ''' </summary>
        Public Function Copy() As CPrintSetting
            Dim objInfo As New CPrintSetting
            With objInfo
                .GeneralSetting = Me.GeneralSetting.Copy
                .PclSetting = Me.PclSetting.Copy
                .PsSetting = Me.PsSetting.Copy
                .TiffSetting = Me.TiffSetting.Copy
                .UsbPrint = Me.UsbPrint.Copy
                .PswcDirectPrint = Me.PswcDirectPrint
                .DriverPasswordSetting = Me.DriverPasswordSetting.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False at the first unequal member. PswcDirectPrint is compared with
        ''' String.Equals, which is ordinal, so Off and off differ here even though both read as
        ''' True through IsPswcDirectPrint. Not an override of Object.Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            With objInfo
                If Not Me.GeneralSetting.Equals(.GeneralSetting) Then Return False
                If Not Me.PclSetting.Equals(.PclSetting) Then Return False
                If Not Me.PsSetting.Equals(.PsSetting) Then Return False
                If Not Me.TiffSetting.Equals(.TiffSetting) Then Return False
                If Not Me.UsbPrint.Equals(.UsbPrint) Then Return False
                If Not Me.PswcDirectPrint.Equals(.PswcDirectPrint) Then Return False
                If Not Me.DriverPasswordSetting.Equals(.DriverPasswordSetting) Then Return False
            End With

            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                Dim res As Boolean
                ' Unlike the fax flags in CPower, only the exact string Off gives False here.
                ' Worked cases: Off gives False, On gives True, and the empty default gives True.
                ' Nothing also gives True, because VB string comparison treats Nothing as an empty
                ' string. The getter does not normalize or write back the field.
                Select Case Me.myPswcDirectPrint
                    Case "Off"
                        res = False
                    Case Else
                        res = True
                End Select

                Return res
            End Get
            Set(ByVal value As Boolean)
                ' True writes On and False writes Off, so after any assignment the field holds one
                ' of these two strings.
                Select Case value
                    Case True
                        Me.myPswcDirectPrint = "On"
                    Case Else
                        Me.myPswcDirectPrint = "Off"
                End Select

            End Set
        End Property
    End Class
End Namespace
