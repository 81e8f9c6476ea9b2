Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' This class contains the program and specific function information names of a device.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo")> _
    Public Class CSupportFunction
        ''' <summary>
        ''' Copy, Print, Scan, Fax and Fax2 start empty, while SipAdapter and Ifax start as
        ''' CStr(False), which is "False". On a new object, the first five IsSupport properties read
        ''' the empty value as False, and the last two return False too.
        ''' </summary>
        Private myCopy As String = ""
        Private myPrint As String = ""
        Private myScan As String = ""
        Private myFax As String = ""
        Private myFax2 As String = ""
        Private mySipAdapter As String = CStr(False)
        Private myIfax As String = CStr(False)

        ''' <summary>
        ''' Get or set the Copy information of a device.
        ''' </summary>
        Public Property CopyInfo() As String
            Get
                Return myCopy
            End Get
            Set(ByVal Value As String)
                myCopy = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the Print information of a device.
        ''' </summary>
        Public Property Print() As String
            Get
                Return myPrint
            End Get
            Set(ByVal Value As String)
                myPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the Scan information of a device.
        ''' </summary>
        Public Property Scan() As String
            Get
                Return myScan
            End Get
            Set(ByVal Value As String)
                myScan = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the Fax information of a device.
        ''' </summary>
        Public Property Fax() As String
            Get
                Return myFax
            End Get
            Set(ByVal Value As String)
                myFax = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the second Fax information of a device.
        ''' </summary>
        Public Property Fax2() As String
            Get
                Return myFax2
            End Get
            Set(ByVal Value As String)
                myFax2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the Sip adaptor information of a device.
        ''' </summary>
        Public Property SipAdapter() As String
            Get
                Return mySipAdapter
            End Get
            Set(ByVal Value As String)
                mySipAdapter = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the IFax information of a device.
        ''' </summary>
        Public Property Ifax() As String
            Get
                Return myIfax
            End Get
            Set(ByVal Value As String)
                myIfax = Value
            End Set
        End Property

        ''' <summary>
        ''' All members are strings, so this copies every setting, including the raw text behind the
        ''' IsSupport properties.
        ''' </summary>
        Public Function Copy() As CSupportFunction
            Dim objInfo As New CSupportFunction

            With objInfo
                ' CopyInfo is the XML element for myCopy; Copy on this class is the method.
                .CopyInfo = CopyInfo
                .Print = Print
                .Scan = Scan
                .Fax = Fax
                .Fax2 = Fax2
                .SipAdapter = SipAdapter
                .Ifax = Ifax
            End With

            Return objInfo
        End Function


        Public Function Equals(ByVal objInfo As CSupportFunction) As Boolean
            ' The raw strings are compared ordinally, so "True" and "true" are unequal here even
            ' though CBool reads both as True. objInfo must not be Nothing.
            With objInfo
                If Not CopyInfo.Equals(.CopyInfo) Then Return False
                If Not Print.Equals(.Print) Then Return False
                If Not Scan.Equals(.Scan) Then Return False
                If Not Fax.Equals(.Fax) Then Return False
                If Not Fax2.Equals(.Fax2) Then Return False
                If Not SipAdapter.Equals(.SipAdapter) Then Return False
                If Not Ifax.Equals(.Ifax) Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' Gets IsSupportCopy from Copy
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportCopy() As Boolean
            Get
                ' XmlIgnore keeps this out of the XML; only the string in CopyInfo is serialized.
                ' CBool accepts "True" or "False" in any letter case, and also numeric text: "0"
                ' gives False and "1" gives True. Any other text, including an empty string,
                ' throws InvalidCastException.
                Return myCopy <> "" AndAlso CBool(myCopy)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr(True) stores "True" and CStr(False) stores "False", so a value set here
                ' reads back unchanged and serializes as that text.
                myCopy = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Gets IsSupportPrint from print
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportPrint() As Boolean
            Get
                Return myPrint <> "" AndAlso CBool(myPrint)
            End Get
            Set(ByVal Value As Boolean)
                myPrint = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Gets IsSupportScan from Scan
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportScan() As Boolean
            Get
                Return myScan <> "" AndAlso CBool(myScan)
            End Get
            Set(ByVal Value As Boolean)
                myScan = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Gets IsSupportFax from Fax
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportFax() As Boolean
            Get
                Return myFax <> "" AndAlso CBool(myFax)
            End Get
            Set(ByVal Value As Boolean)
                myFax = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Gets IsSupportSFax2nd from Fax2
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportFax2nd() As Boolean
            Get
                Return myFax2 <> "" AndAlso CBool(myFax2)
            End Get
            Set(ByVal Value As Boolean)
                myFax2 = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Gets IsSupportSipAdapter from SipAdapter
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportSipAdapter() As Boolean
            Get
                ' The field defaults to "False", so this returns False on a new object instead of
                ' throwing.
                Return CBool(mySipAdapter)
            End Get
            Set(ByVal Value As Boolean)
                mySipAdapter = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Gets IsSupportIfax from Ifax
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSupportIfax() As Boolean
            Get
                Return CBool(myIfax)
            End Get
            Set(ByVal Value As Boolean)
                myIfax = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
