Option Explicit On
Option Strict On

Namespace AdminSetting.Network.Parameter
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   Print Service Setting parameter </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlTypeAttribute(Typename:="PrintService")> _
    Public Class CPrintService
#Region " Const "
        ''' <summary>機能ステータス ON</summary>
        Private Const FUNC_STATUS_ON As String = "On"
        ''' <summary>機能ステータス OFF</summary>
        Private Const FUNC_STATUS_OFF As String = "Off"
#End Region

#Region " Variables "
        ''' <summary> Enable or Disable print service </summary>
        Private myEnable As String = ""
        ''' <summary>Printer Queue Name</summary>
        Private myPrinterName As String = ""
        ''' <summary>Computer Name</summary>
        Private myPlaceName As String = ""
        ''' <summary>Printer Information</summary>
        Private myPrinterInfo As String = ""
#End Region

#Region " Property & Method "
        ''' <summary> enable </summary>
        ''' <typeparam name="String"></typeparam>
        ''' <returns>On,Off</returns>
        ''' <remarks>String</remarks>
        Public Property Enable() As String
            Get
                ' Holds the raw text. The default is "", which IsEnable reads as enabled.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary> printer name </summary>
        ''' <typeparam name="String"></typeparam>
        ''' <returns>String</returns>
        ''' <remarks>String</remarks>
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
        End Property
        ''' <summary> place name </summary>
        ''' <typeparam name="String"></typeparam>
        ''' <returns>String</returns>
        ''' <remarks>String</remarks>
        Public Property PlaceName() As String
            Get
                Return myPlaceName
            End Get
            Set(ByVal Value As String)
                myPlaceName = Value
            End Set
        End Property
        ''' <summary> printer information </summary>
        ''' <typeparam name="String"></typeparam>
        ''' <returns>String</returns>
        ''' <remarks>String</remarks>
        Public Property PrinterInfo() As String
            Get
                Return myPrinterInfo
            End Get
            Set(ByVal Value As String)
                myPrinterInfo = Value
            End Set
        End Property

#End Region


#Region " Constructor  & Destructor "
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ </summary>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 印刷サービスをコピーして返します。 </summary>
        ''' <returns>コピーした印刷サービス</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CPrintService
            ' Strings are immutable, so copying the references gives an independent copy.
            Dim objPrintService As New CPrintService
            With objPrintService
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                .PlaceName = Me.PlaceName
                .PrinterInfo = Me.PrinterInfo
            End With
            Return objPrintService
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 対象の印刷サービスと等しい場合にTrue、異なる場合にFalseを返します </summary>
        ''' <param name="objInfo">比較対象の印刷サービス</param>
        ''' <returns>True-等しい / False-異なる</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CPrintService) As Boolean
            ' objInfo must not be Nothing. The raw text is compared, so "" and "On" differ even
            ' though IsEnable reads both as True.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.PrinterName.Equals(.PrinterName)) Then Return False
                If Not (Me.PlaceName.Equals(.PlaceName)) Then Return False
                If Not (Me.PrinterInfo.Equals(.PrinterInfo)) Then Return False
                Return True
            End With
        End Function
#End Region

        ''' <summary>
        ''' Not serialized; Enable is the stored form.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the value "Off" means disabled. The default "", Nothing and any other text,
                ' such as "False", all read as enabled.
                If Me.myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writing always sets Enable to "On" or "Off". An object that started at "" then
                ' no longer equals an untouched one.
                If Value Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
