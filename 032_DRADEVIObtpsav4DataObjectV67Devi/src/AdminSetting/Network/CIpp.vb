' Holds the IPP print-service settings: enable and job-acceptance flags as "True"/"False" strings,
' descriptive printer text, nested authentication, printer-URI and operation objects, and an SSL
' mode string, serialized by XmlSerializer under the type name Ipp. Field initializers do all the
' setup, so the empty constructor leaves flags at "False", texts at "", the nested objects freshly
' created and SSL at SslOnly. Copy and Equals walk the same nine properties, handing the nested
' ones to their own Copy and Equals. IsEnable and IsAcceptingJob are Boolean views over the flag
' strings, kept out of XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network
    ''' <summary>
    ''' Represents CIpp Class
    ''' </summary>
    ''' <br>Update History: 2011/08/15</br>
    ''' <br>Management Number: 4.1.51100.00 2011/08/15 DATA.NET 4.1</br>
    ''' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発</br>
    <XmlType(TypeName:="Ipp")> _
    Public Class CIpp
        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --ADD start</br>
        Private myEnable As String = "False"
        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --ADD end</br>
        Private myPrinterName As String = ""              'As String
        ''' <summary>
        ''' Text fields start at "" so that Equals can call String.Equals on them without a null
        ''' check.
        ''' </summary>
        Private myLocation As String = ""                 'As String
        Private myInfo As String = ""                     'As String
        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --ADD start</br>
        Private myAcceptingJob As String = "False"
        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --ADD end</br>
        Private myIppAuthentication As CIppAuthentication = New CIppAuthentication           'As CIppAuthentication
        ''' <summary>
        ''' The nested objects are created by their field initializers, so Copy and Equals can call
        ''' into them on a new instance without checks.
        ''' </summary>
        Private myPrinterUriList As CPrinterUriList = New CPrinterUriList                  'As CPrinterUriList
        ''' <summary>
        ''' OperationList_MAX and PrinterUriList_MAX are public constants that this class neither
        ''' reads nor enforces. The setters accept any list.
        ''' </summary>
        Private myOperationList As COperationList = New COperationList
        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --ADD start</br>
        Private myIppSslSetting As String = SSL_ONLY                      'As String
        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --ADD end</br>

#Region "Public Const Members"
        ''' <summary>
        ''' Printer Uri List
        ''' </summary>
        Public Const PrinterUriList_MAX As Integer = 6
        ''' <summary>
        ''' Operation List
        ''' </summary>
        Public Const OperationList_MAX As Integer = 6
#End Region


#Region " Definition "

        ''' <summary>
        ''' These are the intended values for IppSslSetting. The setter does not check them, so any
        ''' string is stored, copied and compared as given.
        ''' </summary>
        Public Const SSL_OFF As String = "Off"
        Public Const SSL_ONLY As String = "SslOnly"
        Public Const SSL_BOTH As String = "SslBoth"
#End Region

#Region " Public Properties "

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property


        Public Property PrinterName() As String
            Get
                Return Me.myPrinterName
            End Get
            Set(ByVal Value As String)
                Me.myPrinterName = Value
            End Set
        End Property

        Public Property Location() As String
            Get
                Return Me.myLocation
            End Get
            Set(ByVal Value As String)
                Me.myLocation = Value
            End Set
        End Property

        Public Property Info() As String
            Get
                Return Me.myInfo
            End Get
            Set(ByVal Value As String)
                Me.myInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialized in string form. IsAcceptingJob reads and writes this same field, so both
        ''' views always agree.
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
        ''' <br>Note       : IPP Authentication Parameter</br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Property IppAuthentication() As CIppAuthentication
            Get
                Return Me.myIppAuthentication
            End Get
            Set(ByVal Value As CIppAuthentication)
                Me.myIppAuthentication = Value
            End Set

        End Property

        ''' <summary>
        ''' <br>Note       : Printer Uri Parameter</br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Property PrinterUriList() As CPrinterUriList
            Get
                Return Me.myPrinterUriList
            End Get
            Set(ByVal Value As CPrinterUriList)
                Me.myPrinterUriList = Value
            End Set

        End Property

        ''' <summary>
        ''' <br>Note       : Enable Operation Parameter</br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Property OperationList() As COperationList
            Get
                Return Me.myOperationList
            End Get
            Set(ByVal Value As COperationList)
                Me.myOperationList = Value
            End Set

        End Property

        ''' <summary>
        ''' <br>Note       : SSL Parameter</br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Property IppSslSetting() As String
            Get
                Return Me.myIppSslSetting
            End Get
            Set(ByVal Value As String)
                Me.myIppSslSetting = Value
            End Set

        End Property
#End Region

        ''' <summary>
        ''' <br>Note       : Class Constructor </br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' <br>Note       : Copy </br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Function Copy() As CIpp
            ' Flag and text values are immutable strings. The three nested objects go through
            ' their own Copy so that the result does not hold this instance's references.
            Dim retInfo As CIpp = New CIpp

            With retInfo
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName 'As String
                .Location = Me.Location 'As String
                .Info = Me.Info 'As String
                .AcceptingJob = Me.AcceptingJob
                .IppAuthentication = Me.IppAuthentication.Copy
                .PrinterUriList = Me.PrinterUriList.Copy
                .OperationList = Me.OperationList.Copy
                ' Copied as a plain string, so a value outside the three SSL constants carries
                ' over unchanged.
                .IppSslSetting = Me.IppSslSetting
            End With

            Return retInfo
        End Function


        ''' <summary>
        ''' <br>Note       : The Equals method compares this instance with a specified Object.　</br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean

            ' objInfo and every property on this side must be non-Nothing. Comparison stops at the
            ' first difference, and Enable "True" against "true" counts as different even though
            ' IsEnable reads both as True.
            With objInfo

                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.PrinterName.Equals(.PrinterName)) Then Return False
                If Not (Me.Location.Equals(.Location)) Then Return False
                If Not (Me.Info.Equals(.Info)) Then Return False
                If Not (Me.AcceptingJob.Equals(.AcceptingJob)) Then Return False
                If Not (Me.IppAuthentication.Equals(.IppAuthentication)) Then Return False
                If Not (Me.PrinterUriList.Equals(.PrinterUriList)) Then Return False
                If Not (Me.OperationList.Equals(.OperationList)) Then Return False
                If Not (Me.IppSslSetting.Equals(.IppSslSetting)) Then Return False

            End With

            Return True
        End Function

#Region "Enable Property"
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only the Enable string is written
        ''' and read.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CType applies VB's string-to-Boolean conversion: "True" gives True and "False"
                ' gives False. A string that is neither, such as "", throws InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes back "True" or "False", the same text that the field initializer and the
                ' XML use.
                Me.myEnable = CType(Value, String)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                ' Uses the same conversion as IsEnable. The initializer's "False" makes this False
                ' on a new instance.
                Return CType(myAcceptingJob, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myAcceptingJob = CType(Value, String)
            End Set
        End Property

#End Region

    End Class
End Namespace
