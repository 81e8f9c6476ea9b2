' Groups printing settings as six nested Parameter objects plus one string field, using the same
' mutable-property, Copy and Equals pattern as the other setting classes here. Copy duplicates
' each nested object through its own Copy. Equals compares the same seven members in the same
' order and stops at the first difference. IsPswcDirectPrint gives a Boolean view of the string
' field that the serializer ignores.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent
    ''' <summary>印刷設定</summary>
    Public Class CPrintSetting

#Region "メンバ変数"

        ''' <summary>
        ''' Nested settings are created up front because Copy and Equals call a method on each
        ''' member directly, so each needs an instance.
        ''' </summary>
        Private myGeneralSetting As New Parameter.CGeneralSetting            ''' <summary>一般</summary>
        Private myPclSetting As New Parameter.CPclSetting                    ''' <summary>PCL</summary>
        Private myPsSetting As New Parameter.CPsSetting                      ''' <summary>PS</summary>
        Private myTiffSetting As New Parameter.CTiffSetting                  ''' <summary>TIFF設定</summary>
        Private myUsbPrint As New Parameter.CUsbPrint                        ''' <summary>USBプリント</summary>
        ''' <summary>
        ''' This field starts as an empty string rather than On or Off, and IsPswcDirectPrint reads
        ''' that empty string as True.
        ''' </summary>
        Private myPswcDirectPrint As String = "" 'MFPよりデータ移行が出来ないため初期化は行っていない ''' <summary>パスワード暗号化直接印刷</summary>
        Private myDriverPasswordSetting As New Parameter.CDriverPasswordSetting 'MFPよりデータ移行が出来ないため初期化は行っていない ''' <summary>印刷時のパスワード設定</summary>

#End Region

#Region "プロパティ"
        ''' <summary>一般</summary>
        Public Property GeneralSetting() As Parameter.CGeneralSetting
            Set(ByVal value As Parameter.CGeneralSetting)
                ' The setter stores the reference without copying and accepts Nothing, but Copy
                ' and Equals need a non-Nothing value.
                myGeneralSetting = value
            End Set
            Get
                Return myGeneralSetting
            End Get
        End Property

        ''' <summary>PCL</summary>
        Public Property PclSetting() As Parameter.CPclSetting
            Set(ByVal value As Parameter.CPclSetting)
                myPclSetting = value
            End Set
            Get
                Return myPclSetting
            End Get
        End Property

        ''' <summary>PS</summary>
        Public Property PsSetting() As Parameter.CPsSetting
            Set(ByVal value As Parameter.CPsSetting)
                myPsSetting = value
            End Set
            Get
                Return myPsSetting
            End Get
        End Property

        ''' <summary>TIFF設定</summary>
        Public Property TiffSetting() As Parameter.CTiffSetting
            Set(ByVal value As Parameter.CTiffSetting)
                myTiffSetting = value
            End Set
            Get
                Return myTiffSetting
            End Get
        End Property

        ''' <summary>USBプリント</summary>
        Public Property UsbPrint() As Parameter.CUsbPrint
            Set(ByVal value As Parameter.CUsbPrint)
                myUsbPrint = value
            End Set
            Get
                Return myUsbPrint
            End Get
        End Property

        ''' <summary>パスワード暗号化直接印刷</summary>
        Public Property PswcDirectPrint() As String
            Set(ByVal value As String)
                ' This property shares its field with IsPswcDirectPrint, so setting either one
                ' changes what the other returns.
                myPswcDirectPrint = value
            End Set
            Get
                Return myPswcDirectPrint
            End Get
        End Property

        ''' <summary>印刷時のパスワード設定</summary>
        Public Property DriverPasswordSetting() As Parameter.CDriverPasswordSetting
            Set(ByVal value As Parameter.CDriverPasswordSetting)
                myDriverPasswordSetting = value
            End Set
            Get
                Return myDriverPasswordSetting
            End Get
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Copy メソッド"
        ''' <summary>
        ''' Nested members must be non-Nothing because Copy is called on each one. The string is
        ''' assigned directly since strings are immutable. Keep this list in step with Equals when
        ''' adding a field.
        ''' </summary>
        Public Function Copy() As CPrintSetting
            Dim objBackup As New CPrintSetting
            objBackup.GeneralSetting = Me.GeneralSetting.Copy
            objBackup.PclSetting = Me.PclSetting.Copy
            objBackup.PsSetting = Me.PsSetting.Copy
            objBackup.TiffSetting = Me.TiffSetting.Copy
            objBackup.UsbPrint = Me.UsbPrint.Copy
            objBackup.PswcDirectPrint = Me.PswcDirectPrint
            objBackup.DriverPasswordSetting = Me.DriverPasswordSetting.Copy
            Return objBackup
        End Function

        ''' <summary>
        ''' objInfo and every member on this side must be non-Nothing, because each line calls
        ''' Equals on the local value. The first mismatch returns False without comparing later
        ''' members, and PswcDirectPrint is compared by exact ordinal match.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            With objInfo
                If Not GeneralSetting.Equals(.GeneralSetting) Then Return False
                If Not PclSetting.Equals(.PclSetting) Then Return False
                If Not PsSetting.Equals(.PsSetting) Then Return False
                If Not TiffSetting.Equals(.TiffSetting) Then Return False
                If Not UsbPrint.Equals(.UsbPrint) Then Return False
                If Not PswcDirectPrint.Equals(.PswcDirectPrint) Then Return False
                If Not DriverPasswordSetting.Equals(.DriverPasswordSetting) Then Return False
            End With
            ' This line is reached only when all seven members matched.
            Return True
        End Function

#End Region

        ''' <summary>パスワード暗号化直接印刷の有無が社内インタフェース向けに変換された値を返す</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Only the exact text "Off" reads as False. Anything else reads as True, including
                ' the initial empty string and Nothing, since VB's <> treats Nothing as an empty
                ' string. For example, "" gives True, "Off" gives False and "On" gives True.
                ' Unlike CPower's Is* getters, this getter leaves the field as it is.
                Return (myPswcDirectPrint <> "Off")
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes the literal "On" or "Off", so after any assignment the initial
                ' empty value is gone.
                If value Then
                    myPswcDirectPrint = "On"
                Else
                    myPswcDirectPrint = "Off"
                End If
            End Set
        End Property

    End Class
End Namespace
