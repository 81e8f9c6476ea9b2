' Holds the print part of the permanent admin settings as five child setting objects plus one
' On/Off string, ready for XML serialization. Every child starts as a fresh instance, so a new
' object can be copied or compared without null checks. Copy and Equals walk the same six members
' in the same order and hand each child to its own Copy and Equals. A member added here must
' therefore be added to both methods. IsPswcDirectPrint is a Boolean view over the PswcDirectPrint
' string and is kept out of the XML.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CPrintSetting

#Region "Variable"
    Private myGeneralSetting As CGeneralSetting = New CGeneralSetting()
    Private myPclSetting As CPclSetting = New CPclSetting()
    Private myPsSetting As CPsSetting = New CPsSetting()
    Private myTiffSetting As CTiffSetting = New CTiffSetting()
    Private myUsbPrint As CUsbPrint = New CUsbPrint()
    ''' <summary>
    ''' Starts empty; the string itself is what gets serialized, while IsPswcDirectPrint below
    ''' interprets it.
    ''' </summary>
    Private myPswcDirectPrint As String = ""
#End Region

#Region "Property"

    ''' <summary>一般設定</summary>
    Public Property GeneralSetting() As CGeneralSetting
        Get
            Return myGeneralSetting
        End Get
        Set(ByVal value As CGeneralSetting)
            myGeneralSetting = value
        End Set
    End Property
    ''' <summary>PCL設定</summary>
    Public Property PclSetting() As CPclSetting
        Get
            Return myPclSetting
        End Get
        Set(ByVal value As CPclSetting)
            myPclSetting = value
        End Set
    End Property
    ''' <summary>PostScript設定</summary>
    Public Property PsSetting() As CPsSetting
        Get
            Return myPsSetting
        End Get
        Set(ByVal value As CPsSetting)
            myPsSetting = value
        End Set
    End Property
    ''' <summary>Tiff設定</summary>
    Public Property TiffSetting() As CTiffSetting
        Get
            Return myTiffSetting
        End Get
        Set(ByVal value As CTiffSetting)
            myTiffSetting = value
        End Set
    End Property
    ''' <summary>USBメモリ印刷設定</summary>
    Public Property UsbPrint() As CUsbPrint
        Get
            Return myUsbPrint
        End Get
        Set(ByVal value As CUsbPrint)
            myUsbPrint = value
        End Set
    End Property
    ''' <summary>プリントサーバコンポーネント関連設定</summary>
    Public Property PswcDirectPrint() As String
        Get
            Return myPswcDirectPrint
        End Get
        Set(ByVal value As String)
            myPswcDirectPrint = value
        End Set
    End Property
#End Region

#Region "Methods"

    ''' <summary>
    ''' オブジェクトの内容をコピーする
    ''' </summary>
    Public Function Copy() As CPrintSetting

        ' Builds a deep copy: each child is cloned through its own Copy, so editing the copy's
        ' children leaves this instance untouched. The string is assigned directly because .NET
        ' strings are immutable. Each child property must be non-Nothing here, or the Copy call on
        ' it throws.
        Dim objInfo As New CPrintSetting()
        With objInfo
            .GeneralSetting = Me.GeneralSetting.Copy()
            .PclSetting = Me.PclSetting.Copy()
            .PsSetting = Me.PsSetting.Copy()
            .TiffSetting = Me.TiffSetting.Copy()
            .UsbPrint = Me.UsbPrint.Copy()
            .PswcDirectPrint = Me.PswcDirectPrint
        End With
        Copy = objInfo

    End Function

    ''' <summary>
    ''' オブジェクトの内容を比較する
    ''' </summary>
    Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean

        ' This overloads Object.Equals rather than overriding it, so it is chosen only when the
        ' argument is typed CPrintSetting. It returns False at the first differing member. objInfo
        ' and this instance's children must not be Nothing.
        With objInfo
            If Me.GeneralSetting.Equals(.GeneralSetting) = False Then
                Return False
            End If
            If Me.PclSetting.Equals(.PclSetting) = False Then
                Return False
            End If
            If Me.PsSetting.Equals(.PsSetting) = False Then
                Return False
            End If
            If Me.TiffSetting.Equals(.TiffSetting) = False Then
                Return False
            End If
            If Me.UsbPrint.Equals(.UsbPrint) = False Then
                Return False
            End If
            ' String.Equals is ordinal and case-sensitive, so "on" and "On" differ here, even
            ' though IsPswcDirectPrint reads both as True.
            If Me.PswcDirectPrint.Equals(.PswcDirectPrint) = False Then
                Return False
            End If
        End With

        Return True

    End Function

#End Region

#Region "Property"
    ''' <summary>プリントサーバコンポーネント関連設定</summary>
    <XmlIgnore()>
    Public Property IsPswcDirectPrint() As Boolean
        Get
            ' Anything other than exactly "Off" counts as on. A new instance holding "" reads
            ' True, and "off" in lower case also reads True.
            If Me.myPswcDirectPrint = "Off" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Writes only "On" or "Off", so setting through this property normalises the stored
            ' text. XmlIgnore leaves the Boolean out of the XML, so only PswcDirectPrint is
            ' written.
            If value Then
                Me.myPswcDirectPrint = "On"
            Else
                Me.myPswcDirectPrint = "Off"
            End If
        End Set
    End Property
#End Region

End Class
End Namespace
