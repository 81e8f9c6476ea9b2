' Bundles the printer settings into one object: a general part, PCL, PostScript and TIFF parts,
' and a USB print part. The constructor creates all five parts. XmlSerializer needs this
' parameterless constructor and keeps those defaults for any part missing from the XML. Copy and
' Equals walk the five parts in the same fixed order, and each hands the work to the part's own
' method.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CPrintSetting
        Private myGeneralSetting As Parameter.CGeneralSetting
        Private myPclSetting As Parameter.CPclSetting
        Private myPsSetting As Parameter.CPsSetting
        Private myTiffSetting As Parameter.CTiffSetting
        Private myUsbPrint As Parameter.CUsbPrint

        Public Property GeneralSetting() As Parameter.CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal Value As Parameter.CGeneralSetting)
                Me.myGeneralSetting = Value
            End Set
        End Property
        Public Property PclSetting() As Parameter.CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal Value As Parameter.CPclSetting)
                Me.myPclSetting = Value
            End Set
        End Property
        Public Property PsSetting() As Parameter.CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal Value As Parameter.CPsSetting)
                Me.myPsSetting = Value
            End Set
        End Property
        Public Property TiffSetting() As Parameter.CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal Value As Parameter.CTiffSetting)
                Me.myTiffSetting = Value
            End Set
        End Property
        Public Property UsbPrint() As Parameter.CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal Value As Parameter.CUsbPrint)
                Me.myUsbPrint = Value
            End Set
        End Property
        Public Sub New()
            myGeneralSetting = New Parameter.CGeneralSetting
            myPclSetting = New Parameter.CPclSetting
            myPsSetting = New Parameter.CPsSetting
            myTiffSetting = New Parameter.CTiffSetting
            myUsbPrint = New Parameter.CUsbPrint
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintSetting
            ' A default instance is built first, and each of its five parts is then overwritten,
            ' so the parts made by New are discarded. How deep the result is copied depends on
            ' each part's own Copy.
            Dim ret As New CPrintSetting
            With ret
                .GeneralSetting = Me.GeneralSetting.Copy
                .PclSetting = Me.PclSetting.Copy
                .PsSetting = Me.PsSetting.Copy
                .TiffSetting = Me.TiffSetting.Copy
                .UsbPrint = Me.UsbPrint.Copy
            End With
            Return ret
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            ' Returns False at the first part that differs, checking General, PCL, PS, TIFF and
            ' USB in that order. If objInfo is Nothing, or this object has a part set to Nothing,
            ' a NullReferenceException is raised instead of a result.
            With objInfo
                If Me.GeneralSetting.Equals(.GeneralSetting) = False Then Return False
                If Me.PclSetting.Equals(.PclSetting) = False Then Return False
                If Me.PsSetting.Equals(.PsSetting) = False Then Return False
                If Me.TiffSetting.Equals(.TiffSetting) = False Then Return False
                If Me.UsbPrint.Equals(.UsbPrint) = False Then Return False
            End With
            ' Reached only when all five parts report equal.
            Return True
        End Function
    End Class
End Namespace
