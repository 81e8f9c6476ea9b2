' Holds the IPP network settings of a device as an XML-serializable object, keeping flag and
' choice values as text. The plain string properties carry the values written to and read from
' XML. IsEnable and IsAcceptingJob are Boolean views, excluded from XML, that convert the same
' backing fields, so each pair of views always reflects one stored value. Copy builds a new
' instance field by field and takes nested settings from their own Copy methods. Equals compares
' the same nine fields in the same order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="Ipp")>
    Public Class CIpp

#Region " Const "
        Public Const PrinterUriList_MAX As Integer = 6
        Public Const OperationList_MAX As Integer = 6
        ''' <summary>IppSslSetting Off</summary>
        Public Const SSL_OFF As String = "Off"
        ''' <summary>IppSslSetting SSL Only</summary>
        Public Const SSL_ONLY As String = "SslOnly"
        ''' <summary>IppSslSetting SSL Both</summary>
        Public Const SSL_BOTH As String = "SslBoth"
#End Region

#Region "Variable"

        ''' <summary>
        ''' Flags start as the text "False" so the Boolean views can convert them with CBool. A
        ''' value such as "" or "On" written through the string property makes those views throw
        ''' InvalidCastException.
        ''' </summary>
        Private myEnable As String = "False"
        Private myPrinterName As String = ""
        Private myLocation As String = ""
        Private myInfo As String = ""
        Private myAcceptingJob As String = "False"

        ''' <summary>
        ''' Nested settings are created up front so Copy and Equals can call their members without a
        ''' Nothing check. Assigning Nothing through the property makes those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myIppAuthentication As CIppAuthentication = New CIppAuthentication()
        Private myPrinterUriList As CPrinterUriList = New CPrinterUriList()
        Private myOperationList As COperationList = New COperationList()

        ''' <summary>
        ''' Defaults to the SslOnly text. The setter does not check the value against the three SSL
        ''' constants, so any string is stored and serialized as given.
        ''' </summary>
        Private myIppSslSetting As String = SSL_ONLY
#End Region

#Region "Eigenschaft"
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        Public Property PrinterName() As String
            Set(ByVal value As String)
                myPrinterName = value
            End Set
            Get
                Return myPrinterName
            End Get
        End Property

        Public Property Location() As String
            Set(ByVal value As String)
                myLocation = value
            End Set
            Get
                Return myLocation
            End Get
        End Property

        Public Property Info() As String
            Set(ByVal value As String)
                myInfo = value
            End Set
            Get
                Return myInfo
            End Get
        End Property

        Public Property AcceptingJob() As String
            Set(ByVal value As String)
                myAcceptingJob = value
            End Set
            Get
                Return myAcceptingJob
            End Get
        End Property

        Public Property IppAuthentication() As CIppAuthentication
            Set(ByVal value As CIppAuthentication)
                myIppAuthentication = value
            End Set
            Get
                Return myIppAuthentication
            End Get
        End Property

        Public Property PrinterUriList() As CPrinterUriList
            Set(ByVal value As CPrinterUriList)
                myPrinterUriList = value
            End Set
            Get
                Return myPrinterUriList
            End Get
        End Property

        Public Property OperationList() As COperationList
            Set(ByVal value As COperationList)
                myOperationList = value
            End Set
            Get
                Return myOperationList
            End Get
        End Property

        Public Property IppSslSetting() As String
            Set(ByVal value As String)
                myIppSslSetting = value
            End Set
            Get
                Return myIppSslSetting
            End Get
        End Property
#End Region

#Region "Methoden"

        ''' <summary>
        ''' Strings are assigned directly because they are immutable. The three nested objects are
        ''' set to whatever their own Copy calls return, not to this instance's nested objects.
        ''' </summary>
        Public Function Copy() As CIpp

            Dim rtn As CIpp = New CIpp()
            With rtn

                .Enable = Enable
                .PrinterName = PrinterName
                .Location = Location
                .Info = Info
                .AcceptingJob = AcceptingJob
                .IppAuthentication = IppAuthentication.Copy()
                .PrinterUriList = PrinterUriList.Copy()
                .OperationList = OperationList.Copy()
                .IppSslSetting = IppSslSetting

            End With

            Return rtn
        End Function

        ''' <summary>
        ''' Returns False at the first field that differs, comparing strings with String.Equals,
        ''' which is ordinal and case-sensitive, so "false" and "False" differ. Passing Nothing, or
        ''' having any compared field set to Nothing, throws NullReferenceException. Because it is
        ''' an overload taking CIpp, it is chosen only for arguments typed as CIpp; calls made
        ''' through Object use the inherited Equals.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIpp) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not PrinterName.Equals(.PrinterName) Then
                    Return False
                End If
                If Not Location.Equals(.Location) Then
                    Return False
                End If
                If Not Info.Equals(.Info) Then
                    Return False
                End If
                If Not AcceptingJob.Equals(.AcceptingJob) Then
                    Return False
                End If
                If Not IppAuthentication.Equals(.IppAuthentication) Then
                    Return False
                End If
                If Not PrinterUriList.Equals(.PrinterUriList) Then
                    Return False
                End If
                If Not OperationList.Equals(.OperationList) Then
                    Return False
                End If
                If Not IppSslSetting.Equals(.IppSslSetting) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

#Region "IENABLE"
        ''' <summary>
        ''' Writes CStr(value), which gives "True" or "False", and reads with CBool. CBool accepts
        ''' those words in any case and also numeric text ("0" is False, "1" is True). XmlIgnore
        ''' keeps only the Enable string in the XML.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
            Get
                Return CBool(myEnable)
            End Get
        End Property
#End Region

#Region "ACCEPTINGJOB"
        ''' <summary>
        ''' Uses the same conversion as IsEnable over the AcceptingJob text. For example,
        ''' AcceptingJob "True" reads True, and setting False stores "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Set(ByVal value As Boolean)
                myAcceptingJob = CStr(value)
            End Set
            Get
                Return CBool(myAcceptingJob)
            End Get
        End Property
#End Region

    End Class
End Namespace
