Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' IPP -  Class
    ''' </summary>
    <XmlType(TypeName:="Ipp")> _
    Public Class CIpp
        ''' <summary>
        '''  Enable/Disable IPP function(True/False).
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        '''  Enable/Disable IPP function(True/False).
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Printer Name.
        ''' </summary>
        Private myPrinterName As String
        ''' <summary>
        ''' Printer Name.
        ''' </summary>
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal value As String)
                myPrinterName = value
            End Set
        End Property

        ''' <summary>
        ''' Location where Printer is located.
        ''' </summary>
        Private myLocation As String
        ''' <summary>
        ''' Location where Printer is located.
        ''' </summary>
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal value As String)
                myLocation = value
            End Set
        End Property

        ''' <summary>
        ''' Information Location where Printer is located.
        ''' </summary>
        Private myInfo As String
        ''' <summary>
        ''' Information Location where Printer is located.
        ''' </summary>
        Public Property Info() As String
            Get
                Return Me.myInfo
            End Get
            Set(ByVal value As String)
                Me.myInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Enable/Disable Accepting of any print job(True/False).
        ''' </summary>
        Private myAcceptingJob As String
        ''' <summary>
        ''' Enable/Disable Accepting of any print job(True/False).
        ''' </summary>
        Public Property AcceptingJob() As String
            Get
                Return Me.myAcceptingJob
            End Get
            Set(ByVal value As String)
                Me.myAcceptingJob = value
            End Set
        End Property

        ''' <summary>
        ''' Ipp Authentication -  Collection property.
        ''' </summary>
        Private myIppAuthentication As Parameter.CIppAuthentication
        ''' <summary>
        ''' Ipp Authentication -  Collection property.
        ''' </summary>
        Public Property IppAuthentication() As Parameter.CIppAuthentication
            Get
                Return Me.myIppAuthentication
            End Get
            Set(ByVal value As Parameter.CIppAuthentication)
                Me.myIppAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' Printer URI List -  Collection property.
        ''' </summary>
        Private myPrinterUriList As Parameter.CPrinterUriList
        ''' <summary>
        ''' Printer URI List -  Collection property.
        ''' </summary>
        Public Property PrinterUriList() As Parameter.CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal value As Parameter.CPrinterUriList)
                myPrinterUriList = value
            End Set
        End Property
        ''' <summary>
        ''' Constant number " Printer URI List object"
        ''' </summary>
        Public Const PrinterUriList_MAX As Integer = 6

        ''' <summary>
        ''' Operation List -  Collection property.
        ''' </summary>
        Private myOperationList As Parameter.COperationList
        ''' <summary>
        ''' Operation List -  Collection property.
        ''' </summary>
        Public Property OperationList() As Parameter.COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal value As Parameter.COperationList)
                myOperationList = value
            End Set
        End Property
        ''' <summary>
        ''' Constant number " Operation List object"
        ''' </summary>
        Public Const OperationList_MAX As Integer = 6

        ''' <summary>
        ''' Starts disabled, with AcceptingJob "False" and empty text fields rather than Nothing, so
        ''' Equals can call .Equals on every string. XmlSerializer keeps these defaults for any
        ''' element missing from the XML.
        ''' </summary>
        Public Sub New()
            'Default value - Method 3
            ''' <remarks>Device Policy</remarks>
            Me.myEnable = Boolean.FalseString
            Me.myPrinterName = String.Empty
            Me.myLocation = String.Empty
            Me.myInfo = String.Empty
            Me.myAcceptingJob = Boolean.FalseString
            Me.myIppAuthentication = New Parameter.CIppAuthentication
            Me.myPrinterUriList = New Parameter.CPrinterUriList
            Me.myOperationList = New Parameter.COperationList
        End Sub

        ''' <summary>
        ''' Copy properties from one class to another
        ''' </summary>
        ''' <returns>CIpp object</returns>
        Public Function Copy() As CIpp
            'Create an instance of the class.
            Dim objInfo As New CIpp
            ' The unqualified PrinterName, Location, Info and AcceptingJob read this object's own
            ' values. Inside With, only names that begin with a dot refer to objInfo.
            With objInfo
                .Enable = Me.Enable
                .PrinterName = PrinterName
                .Location = Location
                .Info = Info
                .AcceptingJob = AcceptingJob
                .IppAuthentication = Me.IppAuthentication.Copy
                ' Reads the backing fields directly. They hold the same instances the
                ' PrinterUriList and OperationList properties return.
                .PrinterUriList = myPrinterUriList.Copy
                .OperationList = myOperationList.Copy
            End With
            'Return result
            Return objInfo
        End Function

        ''' <summary>
        ''' Compare properties of one class to another
        ''' </summary>
        ''' <returns>Boolean, True - all properties of 2 class are equal, False - several properties differ</returns>
        Public Function Equals(ByVal objInfo As CIpp) As Boolean
            ' Eight checks run in order, and the first mismatch returns False. Strings compare
            ' ordinally and case-sensitively, so "Lobby" and "lobby" differ. A Nothing argument,
            ' or a Nothing field on this object, throws NullReferenceException.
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

        ''' <summary>
        ''' Boolean view of Enable, not serialized. Reading throws InvalidCastException when the
        ''' text is not convertible, for example an empty string. Writing stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of AcceptingJob, with the same conversion rules as IsEnable.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                Return Me.myAcceptingJob
            End Get
            Set(ByVal Value As Boolean)
                Me.myAcceptingJob = Value
            End Set
        End Property

    End Class
End Namespace
