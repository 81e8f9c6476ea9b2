' Holds the IPP printing settings. Enable and AcceptingJob are flags stored as "True"/"False"
' text. Three free-text fields describe the printer, and three nested objects hold authentication,
' printer URIs and supported operations. XmlSerializer writes the strings and nested objects,
' while IsEnable and IsAcceptingJob convert the flag text with CBool and CStr and are skipped in
' XML. Copy and Equals cover all eight stored members in the same order, so adding a member means
' updating both.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

  <XmlType("Ipp")> _
  Public Class CIpp

#Region "class variable"
    ''' <summary>
    ''' Holds the text form of a Boolean because IsEnable parses it with CBool. The default "False"
    ''' keeps that conversion valid on a new instance.
    ''' </summary>
    Private myEnable As String = "False"
    Private myPrinterName As String = ""
    Private myLocation As String = ""
    Private myInfo As String = ""
    ''' <summary>
    ''' Follows the same "True"/"False" convention as myEnable and is read through IsAcceptingJob.
    ''' </summary>
    Private myAcceptingJob As String = "False"
    ''' <summary>
    ''' The three nested settings are created at construction, which Copy and Equals rely on when
    ''' they call into them without checks.
    ''' </summary>
    Private myIppAuthentication As Parameter.CIppAuthentication = New Parameter.CIppAuthentication()
    Private myPrinterUriList As Parameter.CPrinterUriList = New Parameter.CPrinterUriList()
    Private myOperationList As Parameter.COperationList = New Parameter.COperationList()

#End Region

#Region "変数"
    Public Const PrinterUriList_MAX As Integer = 6
    Public Const OperationList_MAX As Integer = 6


#End Region

#Region "プロパティ"
    ''' <summary>
    ''' ・プロパティ：IPP/ポート9162設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：プリンタ名設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property PrinterName() As String
        Get
            Return Me.myPrinterName
        End Get
        Set(ByVal Value As String)
            Me.myPrinterName = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：機器設置場所設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property Location() As String
        Get
            Return Me.myLocation
        End Get
        Set(ByVal Value As String)
            Me.myLocation = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：機器情報設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property Info() As String
        Get
            Return Me.myInfo
        End Get
        Set(ByVal Value As String)
            Me.myInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：ジョブ処理設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property AcceptingJob() As String
        Get
            Return Me.myAcceptingJob
        End Get
        Set(ByVal Value As String)
            Me.myAcceptingJob = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：IPP認証設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property IppAuthentication() As Parameter.CIppAuthentication
        Get
            Return Me.myIppAuthentication
        End Get
        Set(ByVal Value As Parameter.CIppAuthentication)
            Me.myIppAuthentication = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：PrinterUri設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property PrinterUriList() As Parameter.CPrinterUriList
        Get
            Return Me.myPrinterUriList
        End Get
        Set(ByVal Value As Parameter.CPrinterUriList)
            Me.myPrinterUriList = Value
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：サポートしているオペレーション一覧設定
    ''' ・説明　：
    ''' ・備考　：
    ''' </summary>
    Public Property OperationList() As Parameter.COperationList
        Get
            Return Me.myOperationList
        End Get
        Set(ByVal Value As Parameter.COperationList)
            Me.myOperationList = Value
        End Set
    End Property


#End Region
#Region "コンストラクタ"
#End Region
#Region "public メソッド"
    ''' <summary>
    ''' ・機能：オブジェクトの態をコピーし、新たなインスタンスを返す.
    ''' ・返値：コピーされた新たなインスタンス
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Function Copy() As CIpp
        ' Plain strings are assigned as they are, being immutable; each nested object is taken
        ' through its own Copy.
        Dim objInfo As New CIpp()
        With objInfo
            .Enable = Me.Enable
            .PrinterName = Me.PrinterName
            .Location = Me.Location
            .Info = Me.Info
            .AcceptingJob = Me.AcceptingJob
            .IppAuthentication = Me.IppAuthentication.Copy()
            .PrinterUriList = Me.PrinterUriList.Copy()
            .OperationList = Me.OperationList.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' ・機能：全てのプロパティが一致した場合にTrue
    ''' ・返値：一致:True, 不一致:False
    ''' ・機能説明：
    ''' ・備　考：
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean
        ' Checks the five strings first, then the three nested objects, and returns at the first
        ' difference. String.Equals is ordinal, so "false" and "False" differ here even though
        ' CBool treats them alike.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.PrinterName.Equals(.PrinterName) Then Return False
            If Not Me.Location.Equals(.Location) Then Return False
            If Not Me.Info.Equals(.Info) Then Return False
            If Not Me.AcceptingJob.Equals(.AcceptingJob) Then Return False
            If Not Me.IppAuthentication.Equals(.IppAuthentication) Then Return False
            If Not Me.PrinterUriList.Equals(.PrinterUriList) Then Return False
            If Not Me.OperationList.Equals(.OperationList) Then Return False


        End With
        Return True

    End Function

#End Region

#Region "別アクセスプロパティ"
    ''' <summary>
    ''' ・プロパティ：(bool)IPP/ポート9162設定
    ''' ・備　考：xml書込時は無視される
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsEnable() As Boolean
        Get
            ' CBool accepts "True"/"False" in any letter case and numeric text such as "0" (False)
            ' or "1" (True). Anything else, an empty string included, throws InvalidCastException.
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr writes "True" or "False", so the value reads back through the getter and
            ' serializes as that text.
            myEnable = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' ・プロパティ：(bool)ジョブ処理設定
    ''' ・備　考：xml書込時は無視される
    ''' </summary>
    <XmlIgnoreAttribute()> _
    Public Property IsAcceptingJob() As Boolean
        Get
            ' Follows the same CBool rules as IsEnable: text that is neither Boolean nor numeric
            ' makes this getter throw.
            Return CBool(myAcceptingJob)
        End Get
        Set(ByVal Value As Boolean)
            myAcceptingJob = CStr(Value)
        End Set
    End Property

#End Region

End Class
End Namespace
