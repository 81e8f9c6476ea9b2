' Groups the permanent print settings: five nested parameter objects, a driver password object and
' the PswcDirectPrint string. Copy and Equals cover all seven, and IsPswcDirectPrint exposes the
' string as a Boolean outside XML.
Namespace AdminSetting.Permanent
  Public Class CPrintSetting
    Sub New()
    End Sub

    ''' <summary>
    ''' Nested objects are duplicated through their own Copy. PswcDirectPrint is assigned directly,
    ''' which is enough because strings are immutable.
    ''' </summary>
    Public Function Copy() As CPrintSetting
      Dim obj As New CPrintSetting
      With obj
        .GeneralSetting = Me.GeneralSetting.Copy()
        .PclSetting = Me.PclSetting.Copy()
        .PsSetting = Me.PsSetting.Copy()
        .TiffSetting = Me.TiffSetting.Copy()
        .UsbPrint = Me.UsbPrint.Copy()
        .PswcDirectPrint = Me.PswcDirectPrint
        .DriverPasswordSetting = Me.DriverPasswordSetting.Copy()
      End With
      Return obj
    End Function

    Property GeneralSetting As Parameter.CGeneralSetting = New Parameter.CGeneralSetting
    Property PclSetting As Parameter.CPclSetting = New Parameter.CPclSetting
    Property PsSetting As Parameter.CPsSetting = New Parameter.CPsSetting
    Property TiffSetting As Parameter.CTiffSetting = New Parameter.CTiffSetting
    Property UsbPrint As Parameter.CUsbPrint = New Parameter.CUsbPrint
    Property PswcDirectPrint As String = ""

    ''' <summary>
    ''' Returns False at the first mismatch. DriverPasswordSetting is still compared, last, even
    ''' though it is declared after this method.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CPrintSetting) As Boolean
      With objInfo
        If Me.GeneralSetting.Equals(.GeneralSetting) = False Then Return False
        If Me.PclSetting.Equals(.PclSetting) = False Then Return False
        If Me.PsSetting.Equals(.PsSetting) = False Then Return False
        If Me.TiffSetting.Equals(.TiffSetting) = False Then Return False
        If Me.UsbPrint.Equals(.UsbPrint) = False Then Return False
        If Me.PswcDirectPrint.Equals(.PswcDirectPrint) = False Then Return False
        If Me.DriverPasswordSetting.Equals(.DriverPasswordSetting) = False Then Return False
      End With
      Return True
    End Function

    Property DriverPasswordSetting As Parameter.CDriverPasswordSetting = New Parameter.CDriverPasswordSetting
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsPswcDirectPrint As Boolean
      Get
        ' Only the exact text "Off" means False, so the default empty string or any other value
        ' reads as True. Unlike the Is* getters in CPower, this getter never rewrites the field.
        If Me.PswcDirectPrint = "Off" Then
          Return False
        Else
          Return True
        End If
      End Get
      Set(ByVal value As Boolean)
        If value Then
          Me.PswcDirectPrint = "On"
        Else
          Me.PswcDirectPrint = "Off"
        End If
      End Set
    End Property
  End Class
End Namespace
