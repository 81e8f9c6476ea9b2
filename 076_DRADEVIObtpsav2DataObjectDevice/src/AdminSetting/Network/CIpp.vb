' Models the IPP protocol settings: enable and accepting-job flags kept as the text "False" by
' default, three descriptive strings, and three nested objects (authentication, printer URI list,
' operation list). Copy assigns the five strings and takes each nested object from its own Copy.
' The typed Equals compares the strings first and then delegates to the nested objects' Equals,
' returning False at the first mismatch. IsEnable and IsAcceptingJob give Boolean views of the two
' flags and are excluded from XML. The public limits of 8 printer URIs and 6 operations are
' published for callers; this class does not check list sizes.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' [IPP]プロトコール情報
    ''' </summary>
    ''' <remarks>[IPP]機種能力用</remarks>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CIpp

#Region "Define"
        ''' <summary>[IPP]認証設定</summary>
        Private myIppAuthentication As Parameter.CIppAuthentication
        ''' <summary>[Client Bound Printing]接続先URI一覧</summary>
        Private myPrinterUriList As Parameter.CPrinterUriList
        ''' <summary>クライアントが母艦に登録できる操作一覧保持</summary>
        Private myOperationList As Parameter.COperationList
        ''' <summary>[Printer Uri List] 最大数</summary>
        Public Const PrinterUriList_MAX As Integer = 8
        ''' <summary>[OperationList]最大数</summary>
        ''' <remarks>2011/08/02　ZS3時には仕様と異なり 最大2件としてあったが 最大6件に訂正</remarks>
        Public Const OperationList_MAX As Integer = 6
#End Region

#Region "Method"
        ''' <summary>
        ''' Returns a separate instance: strings are assigned, and each of the three nested objects
        ''' is duplicated by its own Copy.
        ''' </summary>
        Public Function Copy() As CIpp
            Dim newObj As New CIpp
            With newObj
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                .Location = Me.Location
                .Info = Me.Info
                .AcceptingJob = Me.AcceptingJob
                ' These three are the only reference members; assigning them directly would leave
                ' both instances sharing the same authentication and list objects.
                .IppAuthentication = Me.IppAuthentication.Copy()
                .PrinterUriList = Me.PrinterUriList.Copy()
                .OperationList = Me.OperationList.Copy()
            End With
            Copy = newObj
        End Function

        ''' <summary>
        ''' Typed overload, used only for a CIpp argument. objInfo must not be Nothing, and each
        ''' string member must be non-Nothing for its Equals call to run.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparisons: Enable "True" against "true" returns False
                ' here, although IsEnable reads True for both.
                If Not Enable.Equals(.Enable) Then Return False
                If Not PrinterName.Equals(.PrinterName) Then Return False
                If Not Location.Equals(.Location) Then Return False
                If Not Info.Equals(.Info) Then Return False
                ' Compares the text form, so "False" and "0" differ here even though
                ' IsAcceptingJob converts both to False.
                If Not AcceptingJob.Equals(.AcceptingJob) Then Return False
                ' The nested members are compared only after all five strings match, each by its
                ' own type's Equals.
                If Not IppAuthentication.Equals(.IppAuthentication) Then Return False
                If Not PrinterUriList.Equals(.PrinterUriList) Then Return False
                If Not OperationList.Equals(.OperationList) Then Return False
            End With
            Equals = True
        End Function
#End Region

#Region "Constructor"
        Public Sub New()
            ' All three nested objects are created here, so Copy and Equals can use them without
            ' checks on a new instance.
            myIppAuthentication = New Parameter.CIppAuthentication
            myPrinterUriList = New Parameter.CPrinterUriList
            myOperationList = New Parameter.COperationList
        End Sub
#End Region

#Region "Property"
        ''' <summary>[IPP]有効状態を設定</summary>
        Private myEnable As String = "False"
        ''' <summary>[IPP]Printer Name</summary>
        Private myPrinterName As String = ""
        ''' <summary>[IPP]Location</summary>
        Private myLocation As String = ""
        ''' <summary>[IPP]Info</summary>
        Private myInfo As String = ""
        ''' <summary>[Accepting Job]ジョブ受付モードのフラグを取得</summary>
        Private myAcceptingJob As String = "False"

        ''' <summary>
        ''' [IPP]有効状態を設定
        ''' </summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>[IPP] プリンタ名を設定</summary>
        ''' <value>プリンタ名</value>
        ''' <returns>プリンタ名</returns>
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
        End Property

        ''' <summary>[IPP] 所在位置を設定を設定</summary>
        ''' <value>[IPP]所在位置を設定</value>
        ''' <returns>[IPP]所在位置を設定</returns>
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal Value As String)
                myLocation = Value
            End Set
        End Property

        ''' <summary>[IPP]説明を設定を設定</summary>
        ''' <value>[IPP]説明を設定</value>
        ''' <returns>[IPP]説明を設定</returns>
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property

        ''' <summary>[Accepting Job]ジョブ受付モードの使用可否を設定</summary>
        ''' <value>[Accepting Job]ジョブ受付モードの使用可否を設定</value>
        ''' <returns>[Accepting Job]ジョブ受付モードの使用可否を返す</returns>
        Public Property AcceptingJob() As String
            Get
                ' Defaults to "False"; the setter stores any text without checking that it
                ' converts to Boolean.
                Return myAcceptingJob
            End Get
            Set(ByVal Value As String)
                myAcceptingJob = Value
            End Set

        End Property

        ''' <summary>[IPP]認証設定を設定</summary>
        ''' <value>[IPP]認証設定</value>
        ''' <returns>[IPP]認証設定</returns>
        Public Property IppAuthentication() As Parameter.CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal Value As Parameter.CIppAuthentication)
                myIppAuthentication = Value
            End Set
        End Property

        ''' <summary>[Client Bound Printing]接続先URI一覧を設定</summary>
        ''' <value>[Client Bound Printing]接続先URI一覧</value>
        ''' <returns>[Client Bound Printing]接続先URI一覧</returns>
        Public Property PrinterUriList() As Parameter.CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal Value As Parameter.CPrinterUriList)
                ' Stores the list by reference and does not check its size against
                ' PrinterUriList_MAX; callers keep it within 8 entries themselves.
                myPrinterUriList = Value
            End Set
        End Property

        ''' <summary>クライアントが母艦に登録できる操作一覧をを設定</summary>
        ''' <value>クライアントが母艦に登録できる操作一覧</value>
        ''' <returns>クライアントが母艦に登録できる操作一覧</returns>
        Public Property OperationList() As Parameter.COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal Value As Parameter.COperationList)
                ' Stores the list as given; the limit of 6 in OperationList_MAX is not enforced by
                ' this setter.
                myOperationList = Value
            End Set
        End Property
#End Region

#Region "非公開プロパティ"
        ''' <summary>
        ''' [IPP]有効状態を設定
        ''' </summary>
        ''' <value>有効状態</value>
        ''' <returns>有効状態</returns>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                ' CType accepts "True"/"False" in any case or numeric text; other text, ""
                ' included, raises InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CType(Value, String)
            End Set
        End Property
        ''' <summary>[Accepting Job]ジョブ受付モードのフラグを取得または設定</summary>
        ''' <value>[Accepting Job]ジョブ受付モードのフラグを設定</value>
        ''' <returns>[Accepting Job]ジョブ受付モードのフラグを返す</returns>
        <XmlIgnore()> Public Property IsAcceptingJob() As Boolean
            Get
                ' Same conversion rule as IsEnable: with the default "False" this returns False,
                ' and unconvertible text raises InvalidCastException.
                Return CType(myAcceptingJob, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", so AcceptingJob afterwards holds the same text its
                ' default uses.
                myAcceptingJob = CType(Value, String)
            End Set
        End Property
#End Region

    End Class
End Namespace
