' Holds IPP printing settings: enable and job-acceptance flags, printer name, location and info
' text, plus three nested objects for authentication, printer URIs and operations. Everything
' serializes through XmlSerializer as strings or nested objects. IsEnable and IsAcceptingJob give
' Boolean views of two of those strings and are left out of the XML. Copy duplicates the strings
' and clones each nested object through its own Copy. Equals compares the five strings first and
' then the three nested objects, returning False at the first difference.
Imports System
Imports System.Xml
Imports System.Xml.Serialization


Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
    Public Class CIpp
        '基本情報　＊＊＊
        'AcceptingJob
        'Enable
        'IppAuthentication	Parameter.CIppAuthentication
        'Info
        'Location
        'OperationList	Parameter.COperationList
        'PrinterName
        'PrinterUriList	Parameter.CPrinterUriList
        '
        '■を　同時に存在する 
        'Enable   True(Open)	必須
        '
        'IppAuthentication	Parameter.CIppAuthentication	必須
        '    Authentication	Unknown	必須
        '    AuthUserName		
        '    AuthPassword		
        '
        'PrinterName		必須
        'Location		必須
        'Info		必須
        'AcceptingJob	Unknown	必須
        'PrinterUriList	Parameter.CPrinterUriList	必須
        'OperationList	Parameter.COperationList	必須

        Private myEnable As String = "False"
        Private myPrinterName As String = ""
        Private myLocation As String = ""
        Private myInfo As String = ""
        ''' <summary>
        ''' Starts as "False" like Enable, so IsAcceptingJob can be read on a new object without a
        ''' conversion error.
        ''' </summary>
        Private myAcceptingJob As String = "False"
        ''' <summary>
        ''' All three nested objects are built with the instance, so Copy and Equals can call into
        ''' them immediately.
        ''' </summary>
        Private myIppAuthentication As New Parameter.CIppAuthentication
        Private myPrinterUriList As New Parameter.CPrinterUriList
        Private myOperationList As New Parameter.COperationList

        ''' <summary>
        ''' These are upper bounds exposed for other code. The PrinterUriList and OperationList
        ''' setters in this class accept any object without checking it against them.
        ''' </summary>
        Public Const PrinterUriList_MAX As Integer = 8
        Public Const OperationList_MAX As Integer = 6

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
        End Property
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal Value As String)
                myLocation = Value
            End Set
        End Property
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property
        Public Property AcceptingJob() As String
            Get
                Return myAcceptingJob
            End Get
            Set(ByVal Value As String)
                myAcceptingJob = Value
            End Set
        End Property


        Public Property IppAuthentication() As Parameter.CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal Value As Parameter.CIppAuthentication)
                myIppAuthentication = Value
            End Set
        End Property
        Public Property PrinterUriList() As Parameter.CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal Value As Parameter.CPrinterUriList)
                myPrinterUriList = Value
            End Set
        End Property

        Public Property OperationList() As Parameter.COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal Value As Parameter.COperationList)
                myOperationList = Value
            End Set
        End Property

        ''' <summary>
        ''' Each nested object is replaced with its own Copy. For instance, edits to the copy's
        ''' IppAuthentication reach the copy's instance, not the original's reference.
        ''' </summary>
        Public Function Copy() As CIpp
            Dim Ipp As New CIpp
            With Ipp
                .Enable = Enable
                .PrinterName = PrinterName
                .Location = Location
                .Info = Info
                .AcceptingJob = AcceptingJob
                .IppAuthentication = IppAuthentication.Copy()
                .PrinterUriList = PrinterUriList.Copy()
                .OperationList = OperationList.Copy()
            End With
            Return Ipp
        End Function
        ''' <summary>
        ''' The five string comparisons are ordinal. AcceptingJob "False" and "false" therefore make
        ''' two objects unequal, even though IsAcceptingJob reads False for both.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIpp) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                If Not PrinterName.Equals(.PrinterName) Then Return False
                If Not Location.Equals(.Location) Then Return False
                If Not Info.Equals(.Info) Then Return False
                If Not AcceptingJob.Equals(.AcceptingJob) Then Return False
                If Not IppAuthentication.Equals(.IppAuthentication) Then Return False
                If Not PrinterUriList.Equals(.PrinterUriList) Then Return False
                If Not OperationList.Equals(.OperationList) Then Return False
            End With
            Return True
        End Function
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
        ''' <summary>
        ''' Follows the same conversion rules as IsEnable. The getter throws InvalidCastException
        ''' for an empty or non-Boolean string, and the setter writes "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                Return CType(myAcceptingJob, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myAcceptingJob = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
