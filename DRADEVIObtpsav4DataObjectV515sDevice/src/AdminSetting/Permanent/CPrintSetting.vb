' Holds the print controller settings: GeneralSetting, PclSetting, PsSetting, TiffSetting and
' UsbPrint parameter objects, plus a PswcDirectPrint string with a Boolean view over it. The
' constructor creates all five objects and sets the string to empty. Copy rebuilds an instance
' from each object's own Copy and from the string. Equals compares those six members in the same
' order and returns False at the first difference. In XML, the string is written as the
' PswcDirectPrint element and the Boolean view is ignored, so only the string is stored. Any added
' member must go into the constructor, Copy and Equals together.
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' プリントコントローラ設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPrintSetting

#Region "変数"
        ''' <summary>
        ''' Created in the constructor and replaced only through setters or Copy; Copy and Equals
        ''' call into these objects without Nothing checks.
        ''' </summary>
        Private myGeneralSetting As Permanent.Parameter.CGeneralSetting
        Private myPclSetting As Permanent.Parameter.CPclSetting
        Private myPsSetting As Permanent.Parameter.CPsSetting
        Private myTiffSetting As Permanent.Parameter.CTiffSetting
        Private myUsbPrint As Permanent.Parameter.CUsbPrint
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' GeneralSettingプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GeneralSetting() As Permanent.Parameter.CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal Value As Permanent.Parameter.CGeneralSetting)
                myGeneralSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' PclSettingプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PclSetting() As Permanent.Parameter.CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal Value As Permanent.Parameter.CPclSetting)
                myPclSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' PsSettingプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PsSetting() As Permanent.Parameter.CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal Value As Permanent.Parameter.CPsSetting)
                myPsSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' TiffSettingプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TiffSetting() As Permanent.Parameter.CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal Value As Permanent.Parameter.CTiffSetting)
                myTiffSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' UsbPrintプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UsbPrint() As Permanent.Parameter.CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal Value As Permanent.Parameter.CUsbPrint)
                myUsbPrint = Value
            End Set
        End Property

        ' PSWC-PrintSetting-Setting api↓
        Private myPswcDirectPrint As String

        ''' <summary>
        ''' The explicit element name keeps the XML element stable if the property is renamed.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="PswcDirectPrint")> _
        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal Value As String)
                myPswcDirectPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' Not serialised, so the string property alone carries the value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Only "Off" gives False; every other value gives True, including the
                ' constructor's "" and Nothing, which VB compares as empty. Example: "" gives
                ' True, "On" gives True, and "Off" gives False.
                If myPswcDirectPrint = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Each write stores "On" or "Off", so reading the flag back returns what was
                ' written.
                If Value Then
                    myPswcDirectPrint = "On"
                Else
                    myPswcDirectPrint = "Off"
                End If
            End Set
        End Property
        'PSWC-PrintSetting-Setting api↑

#End Region

#Region "パブリックメソッド(コンストラクタ)"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The five parameter objects start fresh, and the direct print string then starts as
            ' "", which the Boolean view reports as True.
            myGeneralSetting = New Permanent.Parameter.CGeneralSetting()
            myPclSetting = New Permanent.Parameter.CPclSetting()
            myPsSetting = New Permanent.Parameter.CPsSetting()
            myTiffSetting = New Permanent.Parameter.CTiffSetting()
            myUsbPrint = New Permanent.Parameter.CUsbPrint()
            ' PSWC-PrintSetting-Setting api↓
            Me.PswcDirectPrint = ""
            ' PSWC-PrintSetting-Setting api↑
        End Sub
#End Region

#Region "パブリックメソッド(その他)"
        ''' <summary>
        ''' プリントコントローラ設定情報クラスの値をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintSetting
            ' Members created by the new instance's constructor are overwritten with copies of
            ' this instance's members, and the string is assigned directly because strings are
            ' immutable.
            Dim myObject As New CPrintSetting()
            With myObject
                .GeneralSetting = Me.GeneralSetting.Copy()
                .PclSetting = Me.PclSetting.Copy()
                .PsSetting = Me.PsSetting.Copy()
                .TiffSetting = Me.TiffSetting.Copy()
                .UsbPrint = Me.UsbPrint.Copy()
                ' PSWC-PrintSetting-Setting api↓
                .PswcDirectPrint = Me.PswcDirectPrint
                ' PSWC-PrintSetting-Setting api↑
            End With
            Return myObject
        End Function

        ''' <summary>
        ''' このオブジェクトと指定されたオブジェクトの値を比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>EqualならTrue</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            ' objInfo must not be Nothing, and this side's members must not be Nothing, since each
            ' line calls Equals on them. The string check is ordinal, so "" and Nothing count as
            ' different.
            With objInfo
                If Me.GeneralSetting.Equals(.GeneralSetting) = False Then Return False
                If Me.PclSetting.Equals(.PclSetting) = False Then Return False
                If Me.PsSetting.Equals(.PsSetting) = False Then Return False
                If Me.TiffSetting.Equals(.TiffSetting) = False Then Return False
                If Me.UsbPrint.Equals(.UsbPrint) = False Then Return False
                ' PSWC-PrintSetting-Setting api↓
                If Me.PswcDirectPrint.Equals(.PswcDirectPrint) = False Then Return False
                ' PSWC-PrintSetting-Setting api↑
                Return True
            End With
        End Function
#End Region

    End Class

End Namespace
