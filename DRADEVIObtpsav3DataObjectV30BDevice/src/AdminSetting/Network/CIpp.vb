' IPP printer settings as XML-serializable data: five text values (enable flag, printer name,
' location, info and accepting-job flag) and three nested objects for authentication, printer URIs
' and operations. The constructor fills every field. Copy assigns the text values directly and
' rebuilds the nested objects through their own Copy. Equals compares the text values first and
' then the nested objects, stopping at the first difference. IsEnable and IsAcceptingJob are
' Boolean views over the two flag strings and are left out of the XML. Two constants give upper
' bounds for the URI and operation list sizes.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
  ''' <summary>
  ''' IPP
  ''' </summary>
  <XmlTypeAttribute([Namespace]:="DataObjectV30B.Device.AdminSetting.Network")> _
  Public Class CIpp
    '''<summary>Enable</summary>
    Private myEnable As String
    Public Property Enable() As String
      Get
        Return myEnable
      End Get
      Set(ByVal value As String)
        myEnable = value
      End Set
    End Property

    '''<summary>Printer Name</summary>
    Private myPrinterName As String
    Public Property PrinterName() As String
      Get
        Return myPrinterName
      End Get
      Set(ByVal value As String)
        myPrinterName = value
      End Set
    End Property

    '''<summary>Location</summary>
    Private myLocation As String
    Public Property Location() As String
      Get
        Return myLocation
      End Get
      Set(ByVal value As String)
        myLocation = value
      End Set
    End Property

    '''<summary>Printer Info</summary>
    Private myInfo As String
    Public Property Info() As String
      Get
        Return myInfo
      End Get
      Set(ByVal value As String)
        myInfo = value
      End Set
    End Property

    '''<summary>Accepting Job</summary>
    Private myAcceptingJob As String
    Public Property AcceptingJob() As String
      Get
        Return myAcceptingJob
      End Get
      Set(ByVal value As String)
        myAcceptingJob = value
      End Set
    End Property

    '''<summary>IPP Authentication</summary>
    Private myIppAuthentication As Parameter.CIppAuthentication
    Public Property IppAuthentication() As Parameter.CIppAuthentication
      Get
        Return Me.myIppAuthentication
      End Get
      Set(ByVal value As Parameter.CIppAuthentication)
        Me.myIppAuthentication = value
      End Set
    End Property

    '''<summary>Printer URI List</summary>
    Private myPrinterUriList As Parameter.CPrinterUriList
    Public Property PrinterUriList() As Parameter.CPrinterUriList
      Get
        Return myPrinterUriList
      End Get
      Set(ByVal value As Parameter.CPrinterUriList)
        myPrinterUriList = value
      End Set
    End Property

    '''<summary>Operation List</summary>
    Private myOperationList As Parameter.COperationList
    Public Property OperationList() As Parameter.COperationList
      Get
        Return myOperationList
      End Get
      Set(ByVal value As Parameter.COperationList)
        myOperationList = value
      End Set
    End Property

    '''<summary>Printer URI Listの最大項目数</summary>
    Public Const PrinterUriList_MAX As Integer = 6
    '''<summary>OperationListの最大項目数</summary>
    Public Const OperationList_MAX As Integer = 6

    '''<summary>コンストラクタ</summary>
    Public Sub New()
      ' Both flags start as "False" text so the Boolean views can parse them on a new instance;
      ' the other strings start empty rather than Nothing because Equals calls .Equals on them.
      myEnable = "False"
      myPrinterName = ""
      myLocation = ""
      myInfo = ""
      myAcceptingJob = "False"

      ' The nested objects are created here so that Copy and Equals can call their members
      ' straight away.
      myIppAuthentication = New Parameter.CIppAuthentication
      myPrinterUriList = New Parameter.CPrinterUriList
      myOperationList = New Parameter.COperationList
    End Sub

    '''<summary>ディープコピー用メソッド</summary>
    Public Function Copy() As CIpp
      Dim objCopy As New CIpp
      With objCopy
        .Enable = Me.Enable
        .PrinterName = Me.PrinterName
        .Location = Me.Location
        .Info = Me.Info
        .AcceptingJob = Me.AcceptingJob

        ' Each nested object is taken from its own Copy rather than by assigning this instance's
        ' reference.
        .IppAuthentication = Me.IppAuthentication.Copy
        .PrinterUriList = Me.PrinterUriList.Copy
        .OperationList = Me.OperationList.Copy
      End With

      Return objCopy
    End Function

    '''<summary>デープコピーされたオブジェクトの比較用メソッド</summary>
    Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean
      With objInfo
        ' This is an ordinal comparison of text, so "False" and "false" differ even though
        ' IsEnable gives False for both.
        If Me.Enable.Equals(.Enable) = False Then Return False
        If Me.PrinterName.Equals(.PrinterName) = False Then Return False
        If Me.Location.Equals(.Location) = False Then Return False
        If Me.Info.Equals(.Info) = False Then Return False
        If Me.AcceptingJob.Equals(.AcceptingJob) = False Then Return False

        ' Reached only when all five text values match; from here the nested objects' own Equals
        ' methods decide the result.
        If Me.IppAuthentication.Equals(.IppAuthentication) = False Then Return False
        If Me.PrinterUriList.Equals(.PrinterUriList) = False Then Return False
        If Me.OperationList.Equals(.OperationList) = False Then Return False
      End With

      Return True
    End Function

    '''<summary>Booleanで返すEnableプロパティ</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        ' This property shares myEnable with Enable, so a change through either one is seen by the
        ' other.
        Return CBool(myEnable)
      End Get
      Set(ByVal value As Boolean)
        myEnable = CStr(value)
      End Set
    End Property

    '''<summary>Booleanで返すIsAcceptingJobプロパティ</summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAcceptingJob() As Boolean
      Get
        ' Parsed by the same rule as IsEnable: "True"/"False" in any case or numeric text, and
        ' InvalidCastException for anything else.
        Return CBool(myAcceptingJob)
      End Get
      Set(ByVal value As Boolean)
        ' Writes "True" or "False", the same form the constructor uses.
        myAcceptingJob = CStr(value)
      End Set
    End Property

  End Class

End Namespace
