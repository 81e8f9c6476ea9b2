' Holds the IPP server configuration, serialized by XmlSerializer as type Ipp. It has five string
' fields, for on/off state, printer name, location, info and job acceptance, plus authentication,
' printer URI list and operation list child objects. The constructor assigns every field, so no
' member starts as Nothing. Copy shares the immutable strings and clones the children through
' their own Copy, so the clone has no mutable child in common with the source. The typed Equals
' walks the same fields in declaration order and stops at the first difference, and two XmlIgnore
' Boolean properties convert the on/off strings on each access.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' IPP server setting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Ipp")> _
    Public Class CIpp

#Region " Const definitions "

        ''' <summary>
        ''' Upper bounds for the printer URI and operation lists; no code in this class reads or
        ''' enforces them.
        ''' </summary>
        Public Const PrinterUriList_MAX As Integer = 6
        Public Const OperationList_MAX As Integer = 6

#End Region

#Region " Member Variables "

        ''' <summary>
        ''' On/off flags are stored as the strings "True"/"False" rather than as Boolean, so the XML
        ''' carries the text and the Is* properties convert it.
        ''' </summary>
        Private myEnable As String
        Private myPrinterName As String
        Private myLocation As String
        Private myInfo As String
        Private myAcceptingJob As String
        Private myIppAuthentication As Parameter.CIppAuthentication
        Private myPrinterUriList As Parameter.CPrinterUriList
        Private myOperationList As Parameter.COperationList

#End Region

#Region " Properties "

        ''' <summary>
        ''' IPP Server
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Printer name
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal value As String)
                myPrinterName = value
            End Set
        End Property

        ''' <summary>
        ''' Place where is installed
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal value As String)
                myLocation = value
            End Set
        End Property

        ''' <summary>
        ''' Information
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Accepting a Job
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AcceptingJob() As String
            Get
                Return myAcceptingJob
            End Get
            Set(ByVal value As String)
                myAcceptingJob = value
            End Set
        End Property

        ''' <summary>
        ''' User Authentication
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IppAuthentication() As Parameter.CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal value As Parameter.CIppAuthentication)
                myIppAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' Printer URL
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrinterUriList() As Parameter.CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal value As Parameter.CPrinterUriList)
                myPrinterUriList = value
            End Set
        End Property

        ''' <summary>
        ''' Operations
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OperationList() As Parameter.COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal value As Parameter.COperationList)
                myOperationList = value
            End Set
        End Property

#End Region

#Region " Constructor "


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Defaults are server off, job acceptance off, empty texts and fresh child objects;
            ' XmlSerializer calls this constructor first, so these values remain for any element
            ' absent from the XML.
            myEnable = "False"
            myPrinterName = String.Empty
            myLocation = String.Empty
            myInfo = String.Empty
            myAcceptingJob = "False"
            myIppAuthentication = New Parameter.CIppAuthentication
            myPrinterUriList = New Parameter.CPrinterUriList
            myOperationList = New Parameter.COperationList
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CIpp
            Dim content As New CIpp
            With content
                .Enable = Enable
                .PrinterName = PrinterName
                .Location = Location
                .Info = Info
                .AcceptingJob = AcceptingJob
                ' Each child must be non-Nothing here; a setter that stored Nothing makes this
                ' line throw NullReferenceException.
                .IppAuthentication = IppAuthentication.Copy
                .PrinterUriList = PrinterUriList.Copy
                .OperationList = OperationList.Copy
            End With
            Return content
        End Function

        ''' <summary>
        ''' Overloads Object.Equals rather than overriding it, so it applies only when the
        ''' argument's static type is CIpp. String fields compare ordinally and case-sensitively, so
        ''' "False" against "false" returns False at the Enable check. A Nothing string field on
        ''' this object throws NullReferenceException, while a Nothing field on objInfo just makes
        ''' that comparison False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If PrinterName.Equals(.PrinterName) = False Then Return False
                If Location.Equals(.Location) = False Then Return False
                If Info.Equals(.Info) = False Then Return False
                If AcceptingJob.Equals(.AcceptingJob) = False Then Return False
                If IppAuthentication.Equals(.IppAuthentication) = False Then Return False
                If PrinterUriList.Equals(.PrinterUriList) = False Then Return False
                If OperationList.Equals(.OperationList) = False Then Return False
            End With
            Return True
        End Function

#End Region

#Region " Obsolete Property "

        ''' <summary>
        ''' IPP Server
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Property IsEnable() As Boolean
            Get
                ' CBool accepts "True"/"False" in any letter case and numeric text, so "0" reads
                ' as False and "1" as True; text such as "On" throws InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) writes "True" and CStr(False) writes "False", so values set here
                ' always survive a later CBool read and a string Equals against the constructor
                ' default.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Accepting a Job
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Property IsAcceptingJob() As Boolean
            Get
                ' Same conversion as IsEnable, applied to the job acceptance string, which
                ' defaults to "False" and so reads as False.
                Return CBool(myAcceptingJob)
            End Get
            Set(ByVal value As Boolean)
                myAcceptingJob = CStr(value)
            End Set
        End Property

#End Region

    End Class

End Namespace
