' Groups the permanent print settings as XML-serializable data. It holds nested parameter objects
' for general, PCL, PS, TIFF, USB print and driver password settings, plus one string switch for
' direct printing. Copy clones the nested objects through their own Copy and assigns the string
' directly. Equals compares the seven members in order and returns at the first mismatch.
' IsPswcDirectPrint is a Boolean view of the direct-print string and is kept out of the XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' プリント設定クラス
    ''' </summary>
    Public Class CPrintSetting

#Region "全般設定"
        ''' <summary>
        ''' Created eagerly. Copy and Equals call GeneralSetting.Copy and GeneralSetting.Equals, so
        ''' assigning Nothing makes them throw NullReferenceException.
        ''' </summary>
        Private myGeneralSetting As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CGeneralSetting
        ''' <summary>
        ''' 全般設定
        ''' </summary>
        Public Property GeneralSetting() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CGeneralSetting)
                myGeneralSetting = Value
            End Set
        End Property
#End Region

#Region "PCL設定"
        ''' <summary>
        ''' Created eagerly for the same reason; PclSetting takes part in both Copy and Equals.
        ''' </summary>
        Private myPclSetting As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPclSetting
        ''' <summary>
        ''' PCL設定
        ''' </summary>
        Public Property PclSetting() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPclSetting)
                myPclSetting = Value
            End Set
        End Property
#End Region

#Region "PS設定"
        ''' <summary>
        ''' Created eagerly; PsSetting takes part in both Copy and Equals.
        ''' </summary>
        Private myPsSetting As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPsSetting
        ''' <summary>
        ''' PS設定
        ''' </summary>
        Public Property PsSetting() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPsSetting)
                myPsSetting = Value
            End Set
        End Property
#End Region

#Region "I/Fプリント設定"
        ''' <summary>
        ''' Holds a CTiffSetting under the I/F print region. It is created eagerly and included in
        ''' Copy and Equals.
        ''' </summary>
        Private myTiffSetting As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CTiffSetting
        Public Property TiffSetting() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CTiffSetting)
                myTiffSetting = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Created eagerly; UsbPrint takes part in both Copy and Equals.
        ''' </summary>
        Private myUsbPrint As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CUsbPrint
        Public Property UsbPrint() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CUsbPrint)
                myUsbPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "" rather than "On" or "Off". Read through IsPswcDirectPrint, this empty
        ''' default counts as True.
        ''' </summary>
        Private myPswcDirectPrint As String = ""
        ''' <summary>
        ''' 設定/表示による印刷の設定
        ''' </summary>
        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal Value As String)
                myPswcDirectPrint = Value
            End Set
        End Property

#Region "プリントパスワード設定"
        ''' <summary>
        ''' Created eagerly; DriverPasswordSetting is cloned by Copy and compared by Equals.
        ''' </summary>
        Private myDriverPasswordSetting As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CDriverPasswordSetting
        ''' <summary>
        ''' プリントパスワード設定
        ''' </summary>
        Public Property DriverPasswordSetting() As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CDriverPasswordSetting
            Get
                Return myDriverPasswordSetting
            End Get
            Set(ByVal Value As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CDriverPasswordSetting)
                myDriverPasswordSetting = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 内容をコピーする処理
        ''' </summary>
        Public Function Copy() As CPrintSetting

            ' Every property of the new instance is overwritten below, so the constructor's
            ' defaults do not leak into the copy.
            Dim objInfo As New CPrintSetting

#Region "各クラスにコピーを依頼"
            With objInfo
                .GeneralSetting = GeneralSetting.Copy()
                .PclSetting = PclSetting.Copy()
                .PsSetting = PsSetting.Copy()
                .TiffSetting = TiffSetting.Copy()
                .UsbPrint = UsbPrint.Copy()
                ' The string is assigned directly, which is enough because .NET strings are
                ' immutable. The other members are cloned through their own Copy.
                .PswcDirectPrint = PswcDirectPrint
                .DriverPasswordSetting = DriverPasswordSetting.Copy()
            End With
#End Region

            Return objInfo
        End Function

        ''' <summary>
        ''' 2つのオブジェクトを比較します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>比較結果</returns>
        ''' <remarks>objInfoに値がある場合のみ比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrintSetting) As Boolean

#Region "各クラスに比較を依頼"

            ' objInfo must not be Nothing, because each member access on it would throw. Because
            ' this is an Overloads, calls through an Object-typed reference still use
            ' Object.Equals.
            With objInfo

                If GeneralSetting.Equals(.GeneralSetting) = False Then
                    Return False
                End If

                If PclSetting.Equals(.PclSetting) = False Then
                    Return False
                End If

                If PsSetting.Equals(.PsSetting) = False Then
                    Return False
                End If

                If TiffSetting.Equals(.TiffSetting) = False Then
                    Return False
                End If

                If UsbPrint.Equals(.UsbPrint) = False Then
                    Return False
                End If


                ' The comparison is ordinal and case-sensitive. If this side's PswcDirectPrint is
                ' Nothing the call throws; if only objInfo's is Nothing the result is False.
                If PswcDirectPrint.Equals(.PswcDirectPrint) = False Then
                    Return False
                End If

                If DriverPasswordSetting.Equals(.DriverPasswordSetting) = False Then
                    Return False
                End If

            End With

#End Region

            ' Reached only when all seven members match.
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML, so only PswcDirectPrint is serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Only the exact text "Off" gives False. VB's = treats Nothing as "", so Nothing,
                ' the default "" and "On" all return True. This getter also leaves the field
                ' unchanged. For example, a new instance reads True.
                If (Me.myPswcDirectPrint = "Off") Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores only the literals "On" or "Off", replacing an empty value.
                If (value) Then
                    myPswcDirectPrint = "On"
                Else
                    myPswcDirectPrint = "Off"
                End If
            End Set
        End Property
    End Class

End Namespace
