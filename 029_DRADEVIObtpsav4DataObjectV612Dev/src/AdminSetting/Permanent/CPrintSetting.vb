' Groups the permanent print settings: the GeneralSetting, PclSetting, PsSetting, TiffSetting,
' UsbPrint and DriverPasswordSetting parameter objects, plus one string switch, PswcDirectPrint.
' The constructor creates every nested object, so Copy and Equals can call into each member
' directly. Copy rebuilds the object through each member's own Copy, and Equals compares the
' members in the same order. The class has no XmlType attribute, unlike CPower and CScan, so the
' serializer's default type name applies.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

#Region "プリント設定"
    ''' <summary>
    ''' プリント設定
    ''' </summary>
    Public Class CPrintSetting
        Private myGeneralSetting As Parameter.CGeneralSetting
        Public Property GeneralSetting() As Parameter.CGeneralSetting
            Get
                Return Me.myGeneralSetting
            End Get
            Set(ByVal value As Parameter.CGeneralSetting)
                Me.myGeneralSetting = value
            End Set
        End Property
        Private myPclSetting As Parameter.CPclSetting
        Public Property PclSetting() As Parameter.CPclSetting
            Get
                Return Me.myPclSetting
            End Get
            Set(ByVal value As Parameter.CPclSetting)
                Me.myPclSetting = value
            End Set
        End Property
        Private myPsSetting As Parameter.CPsSetting
        Public Property PsSetting() As Parameter.CPsSetting
            Get
                Return Me.myPsSetting
            End Get
            Set(ByVal value As Parameter.CPsSetting)
                Me.myPsSetting = value
            End Set
        End Property
        Private myTiffSetting As Parameter.CTiffSetting
        Public Property TiffSetting() As Parameter.CTiffSetting
            Get
                Return Me.myTiffSetting
            End Get
            Set(ByVal value As Parameter.CTiffSetting)
                Me.myTiffSetting = value
            End Set
        End Property
        Private myUsbPrint As Parameter.CUsbPrint
        Public Property UsbPrint() As Parameter.CUsbPrint
            Get
                Return Me.myUsbPrint
            End Get
            Set(ByVal value As Parameter.CUsbPrint)
                Me.myUsbPrint = value
            End Set
        End Property
        Private myPswcDirectPrint As String
        Public Property PswcDirectPrint() As String
            Get
                Return Me.myPswcDirectPrint
            End Get
            Set(ByVal value As String)
                Me.myPswcDirectPrint = value
            End Set
        End Property
        Private myDriverPasswordSetting As Parameter.CDriverPasswordSetting
        Public Property DriverPasswordSetting() As Parameter.CDriverPasswordSetting
            Get
                Return Me.myDriverPasswordSetting
            End Get
            Set(ByVal value As Parameter.CDriverPasswordSetting)
                Me.myDriverPasswordSetting = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            Me.myGeneralSetting = New Parameter.CGeneralSetting
            Me.myPclSetting = New Parameter.CPclSetting
            Me.myPsSetting = New Parameter.CPsSetting
            Me.myTiffSetting = New Parameter.CTiffSetting
            Me.myUsbPrint = New Parameter.CUsbPrint
            ' Goes through the property instead of the field. The setter only assigns the field,
            ' so the effect matches the field assignments around it.
            Me.PswcDirectPrint = ""
            Me.myDriverPasswordSetting = New Parameter.CDriverPasswordSetting
        End Sub

        ''' <summary>
        ''' オブジェクトの複製を生成。
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        Public Function Copy() As CPrintSetting
            ' Starts from a default instance and overwrites all seven members. A member added to
            ' the class must be added here too, or the copy silently keeps its constructor
            ' default.
            Dim objNewSetting As New CPrintSetting
            With objNewSetting
                ' Each nested object is replaced by its own Copy so the two instances don't share
                ' that reference; PswcDirectPrint is a string and is assigned directly.
                .GeneralSetting = Me.GeneralSetting.Copy
                .PclSetting = Me.PclSetting.Copy
                .PsSetting = Me.PsSetting.Copy
                .TiffSetting = Me.TiffSetting.Copy
                .UsbPrint = Me.UsbPrint.Copy
                .PswcDirectPrint = Me.PswcDirectPrint
                .DriverPasswordSetting = Me.DriverPasswordSetting.Copy
            End With
            Return objNewSetting
        End Function

        ''' <summary>
        ''' オブジェクトの比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>True:オブジェクトのデータ内容は等しい / False:オブジェクトのデータ内容は異なる</returns>
        Public Overloads Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            ' Overloads, not Overrides: only used when the argument is statically a CPrintSetting.
            ' objInfo and all members on both sides must be non-null, and the first mismatch
            ' returns False.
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
                ' Ordinal, case-sensitive string comparison.
                If Not Me.PswcDirectPrint.Equals(.PswcDirectPrint) Then
                    Return False
                End If
                If Not Me.DriverPasswordSetting.Equals(.DriverPasswordSetting) Then
                    Return False
                End If
            End With
            Return True
        End Function

#Region "ヘルパープロパティ"
        ''' <summary>
        ''' Not serialized; PswcDirectPrint carries the value.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPswcDirectPrint() As Boolean
            Get
                ' Only the exact text Off reads as False; any other stored value, including
                ' Nothing, reads as True. Unlike the CPower helpers, this getter never rewrites
                ' the field.
                If Me.myPswcDirectPrint = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get

            Set(ByVal value As Boolean)
                ' The texts On and Off are written as literals here, because this class declares
                ' no named constants for them.
                If value = True Then
                    Me.myPswcDirectPrint = "On"
                Else
                    Me.myPswcDirectPrint = "Off"
                End If
            End Set
        End Property
#End Region

    End Class
#End Region
End Namespace
