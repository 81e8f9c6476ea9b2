' Holds IPP settings: five strings (use setting, printer name, location, info and job acceptance)
' plus three composites, Parameter.CIppAuthentication, Parameter.CPrinterUriList and
' Parameter.COperationList. The constructor sets the two flag strings to "False", the other
' strings to empty and creates each composite. Copy assigns the strings and calls each composite's
' Copy, and Equals compares the strings exactly before delegating to each composite's Equals.
' IsEnable and IsAcceptingJob are Boolean views of the two flag strings, excluded from XML
' serialization.
Namespace AdminSetting.Network
    ''' <summary>
    ''' DeviceSpecific.Setting.Network.IPP値クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CIpp
#Region " Variable "

        ''' <summary>使用設定</summary>
        Private myEnable As String
        ''' <summary>プリンタ名</summary>
        Private myPrinterName As String
        ''' <summary>設置場所</summary>
        Private myLocation As String
        ''' <summary>情報</summary>
        Private myInfo As String
        ''' <summary>プリンタ受け入れ状態設定</summary>
        Private myAcceptingJob As String
        ''' <summary>認証方式</summary>
        Private myIppAuthentication As Parameter.CIppAuthentication
        ''' <summary>プリンタURI</summary>
        Private myPrinterUriList As Parameter.CPrinterUriList
        ''' <summary>サポート機能</summary>
        Private myOperationList As Parameter.COperationList

        ''' <summary>プリンタURI</summary>
        Public Const PrinterUriList_MAX As Integer = 6
        ''' <summary>サポート機能</summary>
        Public Const OperationList_MAX As Integer = 6
#End Region
#Region " Property "
        ''' <summary>使用設定</summary>
        Public Property Enable() As String
            Set(ByVal Value As String)
                myEnable = Value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        ''' <summary>プリンタ名</summary>
        Public Property PrinterName() As String
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
            Get
                Return myPrinterName
            End Get
        End Property

        ''' <summary>設置場所</summary>
        Public Property Location() As String
            Set(ByVal Value As String)
                myLocation = Value
            End Set
            Get
                Return myLocation
            End Get
        End Property

        ''' <summary>情報</summary>
        Public Property Info() As String
            Set(ByVal Value As String)
                myInfo = Value
            End Set
            Get
                Return myInfo
            End Get
        End Property

        ''' <summary>プリンタ受け入れ状態設定</summary>
        Public Property AcceptingJob() As String
            Set(ByVal Value As String)
                myAcceptingJob = Value
            End Set
            Get
                Return myAcceptingJob
            End Get
        End Property

        ''' <summary>認証方式</summary>
        Public Property IppAuthentication() As Parameter.CIppAuthentication
            Set(ByVal Value As Parameter.CIppAuthentication)
                myIppAuthentication = Value
            End Set
            Get
                Return myIppAuthentication
            End Get
        End Property

        ''' <summary>プリンタURI</summary>
        Public Property PrinterUriList() As Parameter.CPrinterUriList
            Set(ByVal Value As Parameter.CPrinterUriList)
                myPrinterUriList = Value
            End Set
            Get
                Return myPrinterUriList
            End Get
        End Property

        ''' <summary>サポート機能</summary>
        Public Property OperationList() As Parameter.COperationList
            Set(ByVal Value As Parameter.COperationList)
                myOperationList = Value
            End Set
            Get
                Return myOperationList
            End Get
        End Property

#End Region
        ''' <summary>
        ''' Every string is non-Nothing and every composite exists after construction, which Copy
        ''' and Equals need because they call methods on each field.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myPrinterName = ""
            myLocation = ""
            myInfo = ""
            ' AcceptingJob starts as "False" for the same reason as Enable: IsAcceptingJob
            ' converts it with CBool, which rejects an empty string.
            myAcceptingJob = "False"
            ' The three composites are created here so the Copy and Equals calls below never meet
            ' Nothing.
            myIppAuthentication = New Parameter.CIppAuthentication
            myPrinterUriList = New Parameter.CPrinterUriList
            myOperationList = New Parameter.COperationList
        End Sub

        ' 機能      : 値コピー
        '
        ' 返り値    : DeviceInfoオブジェクト  コピーされたオブジェクト
        '
        ' 機能説明  : このオブジェクトの値をコピーして新しいオブジェクトに設定し返します。
        '
        ' 備考      :
        Public Function Copy() As CIpp
            Dim obj As New CIpp
            With obj
                .Enable = Enable
                .PrinterName = PrinterName
                .Location = Location
                .Info = Info
                .AcceptingJob = AcceptingJob
                ' Each composite is copied through its own Copy method rather than assigned, so
                ' the new CIpp does not take this object's composite references.
                .IppAuthentication = IppAuthentication.Copy
                .PrinterUriList = PrinterUriList.Copy
                .OperationList = OperationList.Copy
            End With
            Return obj
        End Function

        ' 機能      : 等価比較
        '
        ' 返り値    : True=等しい,False=等しくない
        '
        ' 機能説明  : このオブジェクトの値と指定されたオブジェクトの値を等価比較します。
        '
        ' 備考      :
        Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean
            With objInfo
                ' The five strings are checked first with ordinal, case-sensitive comparison, so
                ' AcceptingJob "True" against "true" is unequal even though IsAcceptingJob reads
                ' both as True.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.PrinterName.Equals(.PrinterName) = False Then Return False
                If Me.Location.Equals(.Location) = False Then Return False
                If Me.Info.Equals(.Info) = False Then Return False
                If Me.AcceptingJob.Equals(.AcceptingJob) = False Then Return False
                ' The composites are compared only after all five strings match, each through its
                ' own Equals method.
                If Me.IppAuthentication.Equals(.IppAuthentication) = False Then Return False
                If Me.PrinterUriList.Equals(.PrinterUriList) = False Then Return False
                If Me.OperationList.Equals(.OperationList) = False Then Return False
            End With
            Return True
        End Function
#Region "Special Xml Serialize"
        ''' <summary> Enable設定項目　プロパティ（シリアライズ除外）</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", keeping Enable readable by CBool and consistent with
                ' the serialized string.
                myEnable = Value
            End Set
            Get
                Return CBool(myEnable)
            End Get
        End Property

        ''' <summary> AcceptingJob設定項目　プロパティ（シリアライズ除外）</summary>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Set(ByVal Value As Boolean)
                ' Setting IsAcceptingJob changes the serialized AcceptingJob string, because both
                ' properties share the myAcceptingJob field.
                myAcceptingJob = Value
            End Set
            Get
                ' Reads the stored text with CBool. "True" or "False" in any case and numeric
                ' strings convert, while other text such as an empty string throws
                ' InvalidCastException.
                Return CBool(myAcceptingJob)
            End Get
        End Property
#End Region
    End Class
End Namespace
