' Describes the IPP server settings for XML serialization under the network namespace. They are
' the enable and job-acceptance flags, three descriptive strings, and nested authentication,
' printer URI list and operation list objects. Copy and Equals walk the eight members in
' declaration order and pass the nested objects to their own Copy and Equals. IsEnable and
' IsAcceptingJob are XmlIgnore Boolean views that convert the stored "True"/"False" text with
' Visual Basic's Boolean conversion.
Namespace AdminSetting.Network
''' <summary>
''' IPP設定オブジェクトクラス
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.AdminSetting.Network")> _
Public Class CIpp


    ''' <summary>
    ''' Both limits are exposed as 6.
    ''' </summary>
    Public Const PrinterUriList_MAX As Integer = 6
    Public Const OperationList_MAX As Integer = 6

    ''' <summary>
    ''' IPPサーバが利用可能
    ''' </summary>
    ''' <remarks></remarks>
    Private myEnable As String = "False"
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    ''' <summary>
    ''' プリンタ名
    ''' </summary>
    ''' <remarks></remarks>
    Private myPrinterName As String = ""
    ''' <summary>
    ''' PrinterName, Location and Info start empty, not Nothing, so Equals can call String.Equals on
    ''' a freshly built object. Assigning Nothing to any of them makes Equals throw.
    ''' </summary>
    Public Property PrinterName() As String
        Get
            Return Me.myPrinterName
        End Get
        Set(ByVal value As String)
            myPrinterName = value
        End Set
    End Property

    ''' <summary>
    ''' 設置場所
    ''' </summary>
    ''' <remarks></remarks>
    Private myLocation As String = ""
    Public Property Location() As String
        Get
            Return Me.myLocation
        End Get
        Set(ByVal value As String)
            myLocation = value
        End Set
    End Property

    ''' <summary>
    ''' 説明
    ''' </summary>
    ''' <remarks></remarks>
    Private myInfo As String = ""
    Public Property Info() As String
        Get
            Return Me.myInfo
        End Get
        Set(ByVal value As String)
            myInfo = value
        End Set
    End Property

    ''' <summary>
    ''' 受付状態
    ''' </summary>
    ''' <remarks></remarks>
    Private myAcceptingJob As String = "False"
    ''' <summary>
    ''' Defaults to "False" like Enable, so a new object converts cleanly through IsAcceptingJob.
    ''' </summary>
    Public Property AcceptingJob() As String
        Get
            Return Me.myAcceptingJob
        End Get
        Set(ByVal value As String)
            myAcceptingJob = value
        End Set
    End Property

    ''' <summary>
    ''' 認証
    ''' </summary>
    ''' <remarks></remarks>
    Private myIppAuthentication As New Parameter.CIppAuthentication
    Public Property IppAuthentication() As Parameter.CIppAuthentication
        Get
            Return Me.myIppAuthentication
        End Get
        Set(ByVal value As Parameter.CIppAuthentication)
            myIppAuthentication = value
        End Set
    End Property

    ''' <summary>
    ''' プリンタURIリスト
    ''' </summary>
    ''' <remarks></remarks>
    Private myPrinterUriList As New Parameter.CPrinterUriList
    Public Property PrinterUriList() As Parameter.CPrinterUriList
        Get
            Return Me.myPrinterUriList
        End Get
        Set(ByVal value As Parameter.CPrinterUriList)
            myPrinterUriList = value
        End Set
    End Property

    ''' <summary>
    ''' オペレーションリスト
    ''' </summary>
    ''' <remarks></remarks>
    Private myOperationList As New Parameter.COperationList
    Public Property OperationList() As Parameter.COperationList
        Get
            Return Me.myOperationList
        End Get
        Set(ByVal value As Parameter.COperationList)
            myOperationList = value
        End Set
    End Property

    ''' <summary>
    ''' Copyメソッド
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CIpp
        ' The five strings are shared as immutable values. The three nested objects each go
        ' through their own Copy, so none of them is shared with the original.
        Dim newObj As New CIpp
        With newObj
            .Enable = Me.Enable
            .PrinterName = Me.PrinterName
            .Location = Me.Location
            .Info = Me.Info
            .AcceptingJob = Me.AcceptingJob
            .IppAuthentication = Me.IppAuthentication.Copy
            .PrinterUriList = Me.PrinterUriList.Copy
            .OperationList = Me.OperationList.Copy
        End With
        Return newObj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CIpp) As Boolean
        ' Text is compared ordinally and case-sensitively, so a printer name that differs only in
        ' letter case counts as a change. The first mismatch returns False without checking the
        ' remaining members. A Nothing argument throws NullReferenceException.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then
                Return False
            ElseIf Not Me.PrinterName.Equals(.PrinterName) Then
                Return False
            ElseIf Not Me.Location.Equals(.Location) Then
                Return False
            ElseIf Not Me.Info.Equals(.Info) Then
                Return False
            ElseIf Not Me.AcceptingJob.Equals(.AcceptingJob) Then
                Return False
            ElseIf Not Me.IppAuthentication.Equals(.IppAuthentication) Then
                Return False
            ElseIf Not Me.PrinterUriList.Equals(.PrinterUriList) Then
                Return False
            ElseIf Not Me.OperationList.Equals(.OperationList) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' IPPサーバが利用可能なのかの設定内容
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Accepts "True" or "False" in any case, or numeric text. Any other text, including
            ' "", raises InvalidCastException.
            Return CType(myEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' Stores "True" or "False", which may differ in text from an earlier value such as "1"
            ' and so affect Equals.
            myEnable = CType(Value, String)
        End Set
    End Property
    ''' <summary>
    ''' 受付状態の設定内容
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAcceptingJob() As Boolean
        Get
            ' Same conversion rules as IsEnable: for example, "" or "Yes" in AcceptingJob throws
            ' InvalidCastException.
            Return CType(myAcceptingJob, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' Stores "True" or "False", so text such as "1" read from XML is replaced after any
            ' assignment here.
            myAcceptingJob = CType(Value, String)
        End Set
    End Property
End Class
End Namespace
