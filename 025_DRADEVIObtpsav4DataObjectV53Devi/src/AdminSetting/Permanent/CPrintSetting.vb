' Bundles the printer's general, PCL, PS, TIFF, USB-print and driver-password parameter objects
' with one direct-print string flag. Copy creates a new instance and fills it from each
' sub-object's Copy plus the string. Equals compares the same seven members in order and returns
' False at the first mismatch. IsPswcDirectPrint is a Boolean view of the string flag and is left
' out of XML serialization.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

  Public Class CPrintSetting

    Private myGeneralSetting As New Parameter.CGeneralSetting
    Private myPclSetting As New Parameter.CPclSetting
    Private myPsSetting As New Parameter.CPsSetting
    Private myTiffSetting As New Parameter.CTiffSetting
    Private myUsbPrint As New Parameter.CUsbPrint
    ''' <summary>
    ''' Starts as an empty string rather than "On" or "Off"; IsPswcDirectPrint shows how that
    ''' default reads.
    ''' </summary>
    Private myPswcDirectPrint As String = ""
    Private myDriverPasswordSetting As New Parameter.CDriverPasswordSetting


    Public Property GeneralSetting() As Parameter.CGeneralSetting
      Get
        Return myGeneralSetting
      End Get
      Set(ByVal value As Parameter.CGeneralSetting)
        myGeneralSetting = value
      End Set
    End Property

    Public Property PclSetting() As Parameter.CPclSetting
      Get
        Return myPclSetting
      End Get
      Set(ByVal value As Parameter.CPclSetting)
        myPclSetting = value
      End Set
    End Property

    Public Property PsSetting() As Parameter.CPsSetting
      Get
        Return myPsSetting
      End Get
      Set(ByVal value As Parameter.CPsSetting)
        myPsSetting = value
      End Set
    End Property

    Public Property TiffSetting() As Parameter.CTiffSetting
      Get
        Return myTiffSetting
      End Get
      Set(ByVal value As Parameter.CTiffSetting)
        myTiffSetting = value
      End Set
    End Property

    Public Property UsbPrint() As Parameter.CUsbPrint
      Get
        Return myUsbPrint
      End Get
      Set(ByVal value As Parameter.CUsbPrint)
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

    Public Property DriverPasswordSetting() As Parameter.CDriverPasswordSetting
      Get
        Return myDriverPasswordSetting
      End Get
      Set(ByVal value As Parameter.CDriverPasswordSetting)
        myDriverPasswordSetting = value
      End Set
    End Property


    Public Function Copy() As CPrintSetting
      Dim tmp As New CPrintSetting
      With tmp
        .GeneralSetting = GeneralSetting.Copy
        .PclSetting = PclSetting.Copy
        .PsSetting = PsSetting.Copy
        .TiffSetting = TiffSetting.Copy
        .UsbPrint = UsbPrint.Copy
        .PswcDirectPrint = PswcDirectPrint
        .DriverPasswordSetting = DriverPasswordSetting.Copy
      End With
      Return tmp
    End Function

    ''' <summary>
    ''' This overloads Object.Equals without overriding it. objInfo and this side's PswcDirectPrint
    ''' must not be Nothing, since members are called on both.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CPrintSetting) As Boolean
      With objInfo
        If (Not GeneralSetting.Equals(.GeneralSetting)) Then Return False
        If (Not PclSetting.Equals(.PclSetting)) Then Return False
        If (Not PsSetting.Equals(.PsSetting)) Then Return False
        If (Not TiffSetting.Equals(.TiffSetting)) Then Return False
        If (Not UsbPrint.Equals(.UsbPrint)) Then Return False
        If (Not PswcDirectPrint.Equals(.PswcDirectPrint)) Then Return False
        If (Not DriverPasswordSetting.Equals(.DriverPasswordSetting)) Then Return False
      End With
      Return True
    End Function


    <XmlIgnore()> _
    Public Property IsPswcDirectPrint() As Boolean
      Get
        ' Unlike the flags in CPower, anything other than the exact text "Off" counts as True. So
        ' a new instance holding "" reads True, and so does "off".
        If (myPswcDirectPrint = "Off") Then
          Return False
        Else
          Return True
        End If
      End Get
      Set(ByVal value As Boolean)
        ' Writing the Boolean replaces the text with "On" or "Off". After IsPswcDirectPrint =
        ' False, the getter returns False and the XML carries Off.
        If (value) Then
          myPswcDirectPrint = "On"
        Else
          myPswcDirectPrint = "Off"
        End If
      End Set
    End Property

  End Class

End Namespace
