' Holds IPP printing settings as an XML-serializable object named Ipp. It keeps enable and
' accepting-job flags as "True"/"False" text, printer name, location and info strings,
' authentication, printer URI and operation list children, and an SSL mode text. The constructor
' sets every member to a non-null default, which Copy and Equals rely on because they call into
' each member directly. Copy clones the three children through their own Copy, and Equals compares
' all nine serialized members in the order Copy assigns them. IsEnable and IsAcceptingJob are
' XmlIgnore Boolean views that convert the stored text with CBool and CStr.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' IppDataObects
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Ipp")> _
    Public Class CIpp

        ''' -----------------------------------------------------------------------------
        ''' Project	 : DataObject
        ''' Class	 : Ipp
        ''' 
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ContensDataObects
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------

#Region "CONST"
        ''' <summary>
        ''' Both list limits are six entries; nothing in this class enforces them on the lists it
        ''' holds.
        ''' </summary>
        Public Const PrinterUriList_MAX As Integer = 6
        Public Const OperationList_MAX As Integer = 6

        ''' <summary>
        ''' SSL mode texts for IppSslSetting. The constructor picks SSL_ONLY, and Equals compares
        ''' the text exactly, so a value stored as "sslonly" does not equal one built from SSL_ONLY.
        ''' </summary>
        Public Const SSL_OFF As String = "Off"
        Public Const SSL_ONLY As String = "SslOnly"
        Public Const SSL_BOTH As String = "SslBoth"

#End Region

#Region "constructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            MyBase.New()

            ' The flags start as the text "False" so IsEnable and IsAcceptingJob can convert them
            ' with CBool right after construction.
            myEnable = "False"
            ' The text fields start empty rather than Nothing because Equals calls Equals on each
            ' of them.
            myPrinterName = ""
            myLocation = ""
            myInfo = ""
            myAcceptingJob = "False"
            myIppAuthentication = New Parameter.CIppAuthentication()
            myPrinterUriList = New Parameter.CPrinterUriList()
            myOperationList = New Parameter.COperationList()
            ' New settings default to the SSL-only mode.
            myIppSslSetting = SSL_ONLY
        End Sub


#End Region

#Region "method"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CIpp
            ' Starts from a default instance and overwrites all nine serialized members. The three
            ' child objects go through their own Copy so the clone does not share them, and
            ' strings are assigned directly since they are immutable.
            Dim objInfo As New CIpp
            With objInfo
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                .Location = Me.Location
                .Info = Me.Info
                .AcceptingJob = Me.AcceptingJob
                .IppAuthentication = Me.IppAuthentication.Copy()
                .PrinterUriList = Me.PrinterUriList.Copy()
                .OperationList = Me.OperationList.Copy()
                .IppSslSetting = Me.IppSslSetting
            End With

            Return objInfo
        End Function


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CIpp) As Boolean
            ' Returns False at the first of the nine members that differs, checking them in Copy's
            ' order. objInfo and every member of this instance must be non-null. Strings compare
            ' by exact, case-sensitive text, so "SslOnly" and "sslonly" in IppSslSetting make two
            ' objects unequal.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Me.PrinterName.Equals(.PrinterName)) Then
                    Return False
                End If
                If Not (Me.Location.Equals(.Location)) Then
                    Return False
                End If
                If Not (Me.Info.Equals(.Info)) Then
                    Return False
                End If
                If Not (Me.AcceptingJob.Equals(.AcceptingJob)) Then
                    Return False
                End If
                If Not (Me.IppAuthentication.Equals(.IppAuthentication)) Then
                    Return False
                End If
                If Not (Me.PrinterUriList.Equals(.PrinterUriList)) Then
                    Return False
                End If
                If Not (Me.OperationList.Equals(.OperationList)) Then
                    Return False
                End If
                If Not (Me.IppSslSetting.Equals(.IppSslSetting)) Then
                    Return False
                End If
            End With
            ' Reached only when all nine members matched.
            Return True

        End Function
#End Region

#Region "Property"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myEnable As String
        ''' <summary>
        ''' Raw flag text serialized to XML. IsEnable reads and writes this same field, so the value
        ''' must be text that CBool accepts.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PrinterName
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myPrinterName As String
        ''' <summary>
        ''' The name, location and info texts are stored and serialized exactly as given, with no
        ''' trimming or length check.
        ''' </summary>
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal value As String)
                myPrinterName = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Location
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myLocation As String
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal value As String)
                myLocation = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Info
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myInfo As String
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' AcceptingJob
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myAcceptingJob As String
        ''' <summary>
        ''' Accepting-job flag as text, shared with IsAcceptingJob in the same way that Enable is
        ''' shared with IsEnable.
        ''' </summary>
        Public Property AcceptingJob() As String
            Get
                Return myAcceptingJob
            End Get
            Set(ByVal value As String)
                myAcceptingJob = value
            End Set
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' IppAuthentication
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myIppAuthentication As Parameter.CIppAuthentication
        ''' <summary>
        ''' Child setting objects are stored by reference, so a caller that assigns one keeps
        ''' sharing it until Copy is called. Assigning Nothing makes Copy and Equals throw.
        ''' </summary>
        Public Property IppAuthentication() As Parameter.CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal value As Parameter.CIppAuthentication)
                myIppAuthentication = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PrinterUriList
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myPrinterUriList As Parameter.CPrinterUriList
        Public Property PrinterUriList() As Parameter.CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal value As Parameter.CPrinterUriList)
                myPrinterUriList = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' OperationList
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myOperationList As Parameter.COperationList
        Public Property OperationList() As Parameter.COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal value As Parameter.COperationList)
                myOperationList = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' IppSslSetting
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myIppSslSetting As String
        ''' <summary>
        ''' The SSL mode is free text; the setter takes any string, not only the three constants.
        ''' </summary>
        Public Property IppSslSetting() As String
            Get
                Return myIppSslSetting
            End Get
            Set(ByVal value As String)
                myIppSslSetting = value
            End Set
        End Property

        ''' <summary>
        ''' The Boolean view is kept out of XML so the flag is serialized only once, as text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool turns "True" into True and "False" into False; text that is neither a
                ' boolean word nor a number, such as "On", raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes back "True" or "False", the same spellings the constructor uses, so
                ' a set followed by a get keeps the value.
                myEnable = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                ' Same CBool conversion and failure rule as IsEnable, applied to the accepting-job
                ' text.
                Return CBool(myAcceptingJob)
            End Get
            Set(ByVal value As Boolean)
                myAcceptingJob = CStr(value)
            End Set
        End Property

#End Region

    End Class

End Namespace
