' Groups the permanent print settings: six nested parameter objects and one plain string for
' direct printing. Copy duplicates each nested object through its own Copy and assigns the string.
' Equals checks the same members in the same order and returns False at the first difference. A
' Boolean view of the direct-print string is excluded from XML, so only its text value is
' serialized.
Imports System
Imports System.Xml.Serialization
Imports DataObjects.DataObjectInterface

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' (PrintSettingGroupに対応)
    ''' </summary>
    Public Class CPrintSetting
#Region "クラス変数"
        ''' <summary>
        ''' 有効ブロック
        ''' </summary>
        Public Property GeneralSetting As Parameter.CGeneralSetting = New Parameter.CGeneralSetting
        ''' <summary>
        ''' PCL用紙設定
        ''' </summary>
        Public Property PclSetting As Parameter.CPclSetting = New Parameter.CPclSetting
        ''' <summary>
        ''' PS用紙設定
        ''' </summary>
        Public Property PsSetting As Parameter.CPsSetting = New Parameter.CPsSetting
        ''' <summary>
        ''' Tiff設定
        ''' </summary>
        Public Property TiffSetting As Parameter.CTiffSetting = New Parameter.CTiffSetting
        ''' <summary>
        ''' USB印刷設定
        ''' </summary>
        Public Property UsbPrint As Parameter.CUsbPrint = New Parameter.CUsbPrint

        ''' <summary>
        ''' Starts as an empty string, not "Off". IsPswcDirectPrint treats that empty value as on,
        ''' because only the exact text "Off" reads as False.
        ''' </summary>
        Private myPswcDirectPrint As String = ""
        ''' <summary>
        ''' PSWC状態
        ''' </summary>
        Public Property PswcDirectPrint As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal value As String)
                myPswcDirectPrint = value
            End Set
        End Property

        ''' <summary>
        ''' COMT_DRIVER_PASSWORD_SETTING
        ''' </summary>
        Public Property DriverPasswordSetting As Parameter.CDriverPasswordSetting = New Parameter.CDriverPasswordSetting

#End Region

#Region "ダウンロード処理"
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
        ''' Typed overload of Equals. Nested objects are compared through their own Equals, and the
        ''' string is compared ordinally and case-sensitively, so "off" and "Off" count as
        ''' different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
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
                If Not Me.PswcDirectPrint.Equals(.PswcDirectPrint) Then
                    Return False
                End If
                If Not Me.DriverPasswordSetting.Equals(.DriverPasswordSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Unlike the on/off views in the power settings, this tests for "Off" rather than
                ' "On". Empty, "On" or any other text returns True, and reading never rewrites the
                ' field.
                If myPswcDirectPrint = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two literal texts, so after any assignment
                ' through this property the getter and the string agree.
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
