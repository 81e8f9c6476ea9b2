' Collects a group of settings as a serializable object of XML type Ipp. It holds enable and
' job-acceptance flags kept as True or False text, three descriptive texts, and nested
' authentication, printer URI list and operation list objects. Two XML-ignored Boolean properties
' convert the flag texts with VB Boolean conversion. Copy assigns the five strings and takes each
' nested object through its own Copy. Equals checks all eight members in declaration order and
' returns False at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Ipp")> _
    Public Class CIpp

#Region "Declarations"

        ''' <summary>
        ''' A Const value is compiled into calling code, so changing 6 here means rebuilding callers
        ''' that use it. The list property setters do not check against it.
        ''' </summary>
        Public Const PrinterUriList_MAX As Int32 = 6
        Public Const OperationList_MAX As Int32 = 6

        ''' <summary>
        ''' Both flags start as the text False, which their Boolean views convert without error.
        ''' </summary>
        Private myEnable As String = "False"
        Private myPrinterName As String = ""
        Private myLocation As String = ""
        Private myInfo As String = ""
        Private myAcceptingJob As String = "False"
        ''' <summary>
        ''' Nested objects start non-Nothing so Copy and Equals can call them directly; setting one
        ''' to Nothing makes both throw.
        ''' </summary>
        Private myIppAuthentication As New Parameter.CIppAuthentication
        Private myPrinterUriList As New Parameter.CPrinterUriList
        Private myOperationList As New Parameter.COperationList

#End Region

#Region "Properties"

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

#End Region

#Region "Constractor"

        Public Sub New()
        End Sub

#End Region

#Region "Methods"

        Public Function Copy() As CIpp
            Dim objCopy As New CIpp
            With objCopy
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                .Location = Me.Location
                .Info = Me.Info
                .AcceptingJob = Me.AcceptingJob
                ' Each nested member goes through its own Copy, so the result does not take this
                ' instance's references directly.
                .IppAuthentication = Me.IppAuthentication.Copy
                .PrinterUriList = Me.PrinterUriList.Copy
                .OperationList = Me.OperationList.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive text comparison: AcceptingJob True against true returns False
        ''' here, although IsAcceptingJob reads both as True.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean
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

#Region "IsEnable"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' VB Boolean conversion accepts True or False in any case, and numeric text where
                ' 0 is False. Empty or other text throws InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes True or False, so a value set here always reads back.
                myEnable = CStr(Value)
            End Set

        End Property
#End Region

#Region "IsAcceptingJob"
        <XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                ' Same conversion rules as IsEnable, applied to AcceptingJob; the default False
                ' reads as False.
                Return CType(myAcceptingJob, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myAcceptingJob = CStr(Value)
            End Set

        End Property
#End Region

    End Class
End Namespace
