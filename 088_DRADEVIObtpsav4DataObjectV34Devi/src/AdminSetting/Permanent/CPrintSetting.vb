' Bundles five print parameter objects, GeneralSetting, PclSetting, PsSetting, TiffSetting and
' UsbPrint, into one settings record. Each field is created up front, so the getters return
' objects before anything is assigned. Copy builds a new record from each part's own Copy. Equals
' walks the parts in field order and returns False at the first part that differs.
Option Strict On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' プリントセッティングデータアクセスクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPrintSetting
#Region "Members"
        ''' <summary>
        ''' XmlSerializer creates the object with its parameterless constructor and sets only the
        ''' properties it finds, so these initializers remain as the parts for any element a
        ''' document omits.
        ''' </summary>
        Private myGeneralSetting As New Parameter.CGeneralSetting
        Private myPclSetting As New Parameter.CPclSetting
        Private myPsSetting As New Parameter.CPsSetting
        Private myTiffSetting As New Parameter.CTiffSetting
        Private myUsbPrint As New Parameter.CUsbPrint
#End Region
#Region "Propaties"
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
#End Region

#Region "Public Method"
        ''' <summary>
        ''' オブジェクトの内容をコピーする
        ''' </summary>
        ''' <returns>コピーされた値をかえす</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintSetting
            ' With Option Strict On, each part's Copy must return the property's own type for
            ' these assignments to compile.
            Dim objCopy As New CPrintSetting
            With objCopy
                .GeneralSetting = GeneralSetting.Copy
                .PclSetting = PclSetting.Copy
                .PsSetting = PsSetting.Copy
                .TiffSetting = TiffSetting.Copy
                .UsbPrint = UsbPrint.Copy
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>比較した結果を返す</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPrintSetting) As Boolean
            ' The result is True only when all five parts report equal; objInfo of Nothing, or a
            ' part set to Nothing on this side, throws NullReferenceException.
            With objInfo
                If Me.GeneralSetting.Equals(.GeneralSetting) = False Then Return False
                If Me.PclSetting.Equals(.PclSetting) = False Then Return False
                If Me.PsSetting.Equals(.PsSetting) = False Then Return False
                If Me.TiffSetting.Equals(.TiffSetting) = False Then Return False
                ' UsbPrint is checked last, so it is compared only after the other four have
                ' matched.
                If Me.UsbPrint.Equals(.UsbPrint) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
