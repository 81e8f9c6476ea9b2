' Holds the permanent print settings as one object graph: several child setting objects plus one
' On/Off string, each exposed through a read/write property that hands out and accepts references.
' Copy and Equals walk the same seven members and delegate to each child's own Copy and Equals.
' Adding a member therefore means updating the fields, the constructor, a property, Copy and
' Equals together. IsPswcDirectPrint gives a Boolean view over the PswcDirectPrint string and is
' kept out of XML, so only the string form is stored.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Print Setting Permanent
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPrintSetting

        ''' <summary>
        ''' The properties return these objects by reference, so a caller that edits a returned
        ''' child edits this instance; use Copy for an independent snapshot.
        ''' </summary>
        Private myGeneralSetting As CGeneralSetting
        Private myPclSetting As CPclSetting
        Private myPsSetting As CPsSetting
        Private myTiffSetting As CTiffSetting
        Private myUsbPrint As CUsbPrint
        ''' <summary>
        ''' Kept as text rather than Boolean, and IsPswcDirectPrint translates it. It starts as an
        ''' empty string, which that property reads as True.
        ''' </summary>
        Private myPswcDirectPrint As String
        Private myDriverPasswordSetting As CDriverPasswordSetting


        ''' <summary>
        ''' Gives every child a fresh instance so that Copy and Equals can call members on them
        ''' without a Nothing check.
        ''' </summary>
        Public Sub New()

            myGeneralSetting = New CGeneralSetting
            myPclSetting = New CPclSetting
            myPsSetting = New CPsSetting
            myTiffSetting = New CTiffSetting
            myUsbPrint = New CUsbPrint
            myPswcDirectPrint = ""
            myDriverPasswordSetting = New CDriverPasswordSetting

        End Sub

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

        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal value As String)
                myPswcDirectPrint = value
            End Set
        End Property

        Public Property DriverPasswordSetting() As CDriverPasswordSetting
            Get
                Return myDriverPasswordSetting
            End Get
            Set(ByVal value As CDriverPasswordSetting)
                myDriverPasswordSetting = value
            End Set
        End Property

        '''<summary>
        ''' Copy
        ''' </summary>
        ''' <returns>CPrintSetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintSetting

            ' Builds a deep copy: each child is duplicated through its own Copy, so edits to the
            ' copy never reach this instance. The string is assigned directly because .NET strings
            ' are immutable. Every child field must be non-Nothing, or its Copy call throws
            ' NullReferenceException.
            Dim info As New CPrintSetting

            With info
                .GeneralSetting = myGeneralSetting.Copy
                .PclSetting = myPclSetting.Copy
                .PsSetting = myPsSetting.Copy
                .TiffSetting = myTiffSetting.Copy
                .UsbPrint = myUsbPrint.Copy
                .PswcDirectPrint = myPswcDirectPrint
                .DriverPasswordSetting = myDriverPasswordSetting.Copy
            End With

            Return info
        End Function

        '''<summary>
        ''' Equals
        ''' </summary>
        ''' <returns>True if all values are equal</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean

            ' Compares member by member in the same order as Copy and returns False at the first
            ' mismatch. objInfo and every field of this instance must be non-Nothing, because With
            ' dereferences objInfo and each comparison calls Equals on this instance's field. The
            ' string comparison uses String.Equals, which is ordinal and case-sensitive.
            With objInfo
                If myGeneralSetting.Equals(.GeneralSetting) = False Then Return False
                If myPclSetting.Equals(.PclSetting) = False Then Return False
                If myPsSetting.Equals(.PsSetting) = False Then Return False
                If myTiffSetting.Equals(.TiffSetting) = False Then Return False
                If myUsbPrint.Equals(.UsbPrint) = False Then Return False
                If myPswcDirectPrint.Equals(.PswcDirectPrint) = False Then Return False
                If myDriverPasswordSetting.Equals(.DriverPasswordSetting) = False Then Return False
            End With

            Return True

        End Function

#Region "Boolean Property"

        ''' <summary>
        ''' XmlIgnore keeps the serializer from writing this derived value alongside
        ''' PswcDirectPrint, which is the persisted form.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Only the exact text "Off" means False; anything else reads as True, including
                ' the constructor's empty string or "off" in lower case. Example: right after New,
                ' IsPswcDirectPrint is True while PswcDirectPrint is still "".
                If myPswcDirectPrint = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes the canonical "On" or "Off", so a value set here reads back unchanged.
                If value Then
                    myPswcDirectPrint = "On"
                Else
                    myPswcDirectPrint = "Off"
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
