' Groups a print configuration into five child setting objects plus one string, and gives it
' value-style copy and comparison for callers that need a separate editable instance or a change
' check. Copy builds a fresh instance and fills each child through that child's own Copy. Equals
' walks the same six members in the same order and returns at the first mismatch. The string field
' has two views: PswcDirectPrint holds the stored text, and IsPswcDirectPrint is a Boolean view
' over the same field that XML serialization skips, so only the string form is written and read.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' 印刷設定class
''' </summary>
Public Class CPrintSetting
#Region "Field"
    ''' <summary>
    '''  印刷機能共通設定データ
    ''' </summary>
    Private myGeneralSetting As New CGeneralSetting
    ''' <summary>
    '''  PCL設定
    ''' </summary>
    Private myPclSetting As New CPclSetting
    ''' <summary>
    '''  Postscript設定
    ''' </summary>
    Private myPsSetting As New CPsSetting
    ''' <summary>
    '''  TIFF-eP設定
    ''' </summary>
    Private myTiffSetting As New CTiffSetting
    ''' <summary>
    '''  USBプリント設定
    ''' </summary>
    Private myUsbPrint As New CUsbPrint
    ''' <summary>
    '''  拡張プリント機能設定：プリントドライバ設定
    ''' </summary>
    Private myPswcDirectPrint As String = ""
#End Region

#Region "Property"
    ''' <summary>
    '''  印刷機能共通設定データを設定/取得します
    ''' </summary>
    Public Property GeneralSetting() As CGeneralSetting
        Get
            ' Returns the held reference itself, so changes made through the returned object show
            ' up in this instance; use Copy for an independent one.
            Return myGeneralSetting
        End Get
        Set(ByVal Value As CGeneralSetting)
            myGeneralSetting = Value
        End Set
    End Property

    ''' <summary>
    '''  PCL設定を設定/取得します
    ''' </summary>
    Public Property PclSetting() As CPclSetting
        Get
            Return myPclSetting
        End Get
        Set(ByVal Value As CPclSetting)
            myPclSetting = Value
        End Set
    End Property

    ''' <summary>
    '''  Postscript設定を設定/取得します
    ''' </summary>
    Public Property PsSetting() As CPsSetting
        Get
            Return myPsSetting
        End Get
        Set(ByVal Value As CPsSetting)
            myPsSetting = Value
        End Set
    End Property

    ''' <summary>
    '''  TIFF-eP設定を設定/取得します
    ''' </summary>
    Public Property TiffSetting() As CTiffSetting
        Get
            Return myTiffSetting
        End Get
        Set(ByVal Value As CTiffSetting)
            myTiffSetting = Value
        End Set
    End Property

    ''' <summary>
    '''  USBプリント設定を設定/取得します
    ''' </summary>
    Public Property UsbPrint() As CUsbPrint
        Get
            Return myUsbPrint
        End Get
        Set(ByVal Value As CUsbPrint)
            myUsbPrint = Value
        End Set
    End Property

    ''' <summary>
    '''  拡張プリント機能設定：プリントドライバ設定を設定/取得します
    ''' </summary>
    Public Property PswcDirectPrint() As String
        Get
            Return myPswcDirectPrint
        End Get
        Set(ByVal Value As String)
            myPswcDirectPrint = Value
        End Set
    End Property

#End Region

#Region "Constructor"

    ''' <summary>
    '''  コンストラクタ
    ''' </summary>
    Public Sub New()

    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' インスタンスコピーを生成する
    ''' </summary>
    ''' <returns>複製したインスタンス</returns>
    Public Function Copy() As CPrintSetting
        ' The constructor already creates default children, and the assignments below replace each
        ' of them with the result of the source's own Copy call.
        Dim objInfo As New CPrintSetting

        With objInfo
            .GeneralSetting = Me.GeneralSetting.Copy()
            .PclSetting = Me.PclSetting.Copy()
            .PsSetting = Me.PsSetting.Copy()
            .TiffSetting = Me.TiffSetting.Copy()
            .UsbPrint = Me.UsbPrint.Copy()
            ' Assigning the string directly is enough because .NET strings are immutable, so
            ' sharing the reference cannot let one instance change the other.
            .PswcDirectPrint = Me.PswcDirectPrint
        End With

        Copy = objInfo
    End Function

    ''' <summary>
    ''' 引数のオブジェクトと内容を比較する
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns>True：一致、False：不一致</returns>
    Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
        ' Members are compared in declaration order and the first difference ends the check.
        ' Passing Nothing fails with a NullReferenceException at the first member access. A
        ' PswcDirectPrint set to Nothing on this instance fails the same way at the last check.
        With objInfo
            ' 印刷機能共通設定データ
            If Me.GeneralSetting.Equals(.GeneralSetting) = False Then
                Equals = False
                Return False
            End If

            ' PCL設定
            If Me.PclSetting.Equals(.PclSetting) = False Then
                Equals = False
                Return False
            End If

            ' Postscript設定
            If Me.PsSetting.Equals(.PsSetting) = False Then
                Equals = False
                Return False
            End If

            ' TIFF-eP設定
            If Me.TiffSetting.Equals(.TiffSetting) = False Then
                Equals = False
                Return False
            End If

            'USBプリント設定
            If Me.UsbPrint.Equals(.UsbPrint) = False Then
                Equals = False
                Return False
            End If

            'プリンタードライバ設定
            If Me.PswcDirectPrint.Equals(.PswcDirectPrint) = False Then
                ' String.Equals compares ordinally and case-sensitively, so a stored "On" and "on"
                ' count as different here.
                Equals = False
                Return False
            End If
        End With

        Equals = True
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    '''  拡張プリント機能設定：プリントドライバ設定を設定/取得します
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsPswcDirectPrint() As Boolean
        Get
            '設定値がOff以外ならTrueを返す
            If myPswcDirectPrint = "Off" Then
                ' Only the exact text "Off" reads as False; "On" and any other stored text read as
                ' True, since the string setter and deserialization accept any value.
                Return False
            End If
            Return True
        End Get

        Set(ByVal Value As Boolean)
            'TrueならOn、FalseならOffを設定する
            If Value Then
                ' Writes through to the same field that PswcDirectPrint exposes, so after setting
                ' True the serialized string is "On", and after setting False it is "Off" and the
                ' getter reads False.
                myPswcDirectPrint = "On"
            Else
                myPswcDirectPrint = "Off"
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
