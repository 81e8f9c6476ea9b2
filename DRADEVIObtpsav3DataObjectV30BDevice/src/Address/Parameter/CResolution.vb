' Describes a resolution as a nested CDpi object plus a text Type that names a fax or scan
' resolution mode, serialized as an XML type. The constants list the accepted names for fax modes
' and for scan modes. Copy and Equals hand the Dpi part to CDpi's own Copy and Equals and treat
' Type as a plain string. SetDefault resets Dpi in place through CDpi.SetDefault before it sets
' Type.
Option Explicit On
Option Strict On

Namespace Address.Parameter
    ''' <summary>
    ''' CResolution クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CResolution

    #Region "定数"

        Public Const FaxType_Normal As String = "Normal"              '200 dpi x  100 dpi
        Public Const FaxType_Fine As String = "Fine"                  '200 dpi x  200 dpi
        Public Const FaxType_SemiSuperFine As String = "SemiSuperFine"
        Public Const FaxType_SuperFine As String = "SuperFine"        '200 dpi x  400 dpi
        Public Const FaxType_UltraSuperFine As String = "UltraSuperFine"

        ''' <summary>
        ''' Scan mode names carry their dpi in the text; for example, Dpi300x300 means 300 by 300.
        ''' </summary>
        Public Const ScanType_Dpi_200_100 As String = "Dpi200x100"
        Public Const ScanType_Dpi_200_200 As String = "Dpi200x200"
        Public Const ScanType_Dpi_300_300 As String = "Dpi300x300"
        Public Const ScanType_Dpi_400_400 As String = "Dpi400x400"
        Public Const ScanType_Dpi_600_600 As String = "Dpi600x600"
        Public Const ScanType_Other As String = "Other"

    #End Region

    #Region "メンバー変数"

        Private myDpi As CDpi
        Private myType As String

    #End Region

    #Region "プロパティ"

        ''' <summary>
        ''' 解像度(dpi)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Dpi() As CDpi
            Get
                Return Me.myDpi
            End Get
            Set(ByVal Value As CDpi)
                Me.myDpi = Value
            End Set
        End Property

        ''' <summary>
        ''' 解像度の設定値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

    #End Region

    #Region "コンストラクタ"

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Each new instance gets its own CDpi, and its Type starts as Dpi200x100.
            Me.myDpi = New CDpi
            Me.myType = CResolution.ScanType_Dpi_200_100
        End Sub

    #End Region

    #Region "メソッド"

        ''' <summary>
        ''' オブジェクトのコピーを作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CResolution
            Dim retInfo As New CResolution

            With retInfo
                ' Dpi is copied through CDpi.Copy rather than by assigning the reference, so Dpi
                ' must not be Nothing at this point.
                .Dpi = Me.Dpi.Copy
                .Type = Me.Type
            End With

            Return retInfo

        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較対象となるオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CResolution) As Boolean
            ' CDpi's Equals decides whether the Dpi parts match. Type is compared ordinally and
            ' case-sensitively. objInfo, Dpi and Type must all be non-Nothing.
            With objInfo
                '単体プロパティの比較
                If Not Me.Dpi.Equals(.Dpi) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False

            End With

            Return True

        End Function

        ''' <summary>
        ''' デフォルト値を設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' This resets the existing CDpi in place, so a caller already holding that CDpi sees
            ' the reset. Type then becomes Dpi200x200.
            Me.myDpi.SetDefault()

            Me.myType = CResolution.ScanType_Dpi_200_200
        End Sub

    #End Region

    #Region "非表示"

    #End Region

    End Class
End Namespace
