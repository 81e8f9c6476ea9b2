' Holds IPP print service settings as strings and nested parameter objects, which XmlSerializer
' reads and writes under the type name Ipp. Flags such as Enable and AcceptingJob are stored as
' the text "True" or "False". The XmlIgnore Is* properties at the end convert that text to Boolean
' for code. Copy builds a new instance: it reuses the strings and calls each nested object's own
' Copy. Equals compares all ten serialized properties, so a property added here needs adding to
' both methods.
Imports System.Xml.Serialization
Namespace AdminSetting.Network

    <XmlType(TypeName:="Ipp")> _
    Public Class CIpp

        '# ifdef 細かい制限
        Public Const PrinterUriList_MAX As Integer = 6 '# Printer URI List 最大数 [0..6]
        Public Const OperationList_MAX As Integer = 6 '# Operation List 最大数 [0..6]
        '# endif

        Public Const SSL_OFF As String = "Off"
        ''' <summary>
        ''' These are the text values for IppSslSetting. That property is a plain string, so it
        ''' stores any text, and comparisons with these constants are case-sensitive.
        ''' </summary>
        Public Const SSL_ONLY As String = "SslOnly"
        Public Const SSL_BOTH As String = "SslBoth"
        '# ifdef 細かい制限[V1]
        Public Const HTTP_VERSION_SETTING_V1 As String = "HttpV1"
        '# endif 細かい制限[V1]

        Public Const HTTP_VERSION_SETTING_V2N1 As String = "HttpV2n1"

        ''' <summary>
        ''' The flag is kept as text so the XML holds "True" or "False". An instance built with no
        ''' XML data starts with "False", and IsEnable parses this same field.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myPrinterName As String = ""
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal value As String)
                myPrinterName = value
            End Set
        End Property

        Private myLocation As String = ""
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal value As String)
                myLocation = value
            End Set
        End Property

        Private myInfo As String = ""
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean.FalseString is "False", the same text CStr writes in IsAcceptingJob, so the
        ''' default and a value set back to False compare equal in Equals.
        ''' </summary>
        Private myAcceptingJob As String = Boolean.FalseString
        Public Property AcceptingJob() As String
            Get
                Return myAcceptingJob
            End Get
            Set(ByVal value As String)
                myAcceptingJob = value
            End Set
        End Property

        ''' <summary>
        ''' The field initializers create the three nested objects, so a new instance never starts
        ''' with Nothing here. Copy and Equals call members on them with no null check.
        ''' </summary>
        Private myIppAuthentication As New Parameter.CIppAuthentication
        Public Property IppAuthentication() As Parameter.CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal value As Parameter.CIppAuthentication)
                myIppAuthentication = value
            End Set
        End Property

        Private myPrinterUriList As New Parameter.CPrinterUriList
        Public Property PrinterUriList() As Parameter.CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal value As Parameter.CPrinterUriList)
                myPrinterUriList = value
            End Set
        End Property

        Private myOperationList As New Parameter.COperationList
        Public Property OperationList() As Parameter.COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal value As Parameter.COperationList)
                myOperationList = value
            End Set
        End Property

        Private myIppSslSetting As String = SSL_ONLY
        Public Property IppSslSetting() As String
            Get
                Return myIppSslSetting
            End Get
            Set(ByVal value As String)
                myIppSslSetting = value
            End Set
        End Property


        ''' <summary>
        ''' Defaults to HTTP_VERSION_SETTING_V1. Text that matches neither constant is stored and
        ''' serialized unchanged.
        ''' </summary>
        Private myHTTPVersionSetting As String = HTTP_VERSION_SETTING_V1
        Public Property HTTPVersionSetting() As String
            Get
                Return myHTTPVersionSetting
            End Get
            Set(ByVal value As String)
                myHTTPVersionSetting = value
            End Set
        End Property


        ''' <summary>
        ''' Strings are immutable, so sharing their references is enough. The three nested objects
        ''' go through their own Copy, so the new instance does not hold this instance's object
        ''' references.
        ''' </summary>
        Public Function Copy() As CIpp
            Dim objNew As New CIpp
            objNew.Enable = Me.Enable
            objNew.PrinterName = Me.PrinterName
            objNew.Location = Me.Location
            objNew.Info = Me.Info
            objNew.AcceptingJob = Me.AcceptingJob
            objNew.IppAuthentication = Me.IppAuthentication.Copy
            objNew.PrinterUriList = Me.PrinterUriList.Copy
            objNew.OperationList = Me.OperationList.Copy
            objNew.IppSslSetting = Me.IppSslSetting

            objNew.HTTPVersionSetting = Me.HTTPVersionSetting

            Return objNew
        End Function

        ''' <summary>
        ''' This overloads Object.Equals and does not override it, so it runs only when the argument
        ''' is typed as CIpp. Strings are compared with String.Equals, which is ordinal and
        ''' case-sensitive: "true" and "True" differ even though IsEnable reads both as True. The
        ''' method returns False at the first mismatch. A Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIpp) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.PrinterName.Equals(.PrinterName) Then
                    Return False
                End If
                If Not Me.Location.Equals(.Location) Then
                    Return False
                End If
                If Not Me.Info.Equals(.Info) Then
                    Return False
                End If
                If Not Me.AcceptingJob.Equals(.AcceptingJob) Then
                    Return False
                End If
                If Not Me.IppAuthentication.Equals(.IppAuthentication) Then
                    Return False
                End If
                If Not Me.PrinterUriList.Equals(.PrinterUriList) Then
                    Return False
                End If
                If Not Me.OperationList.Equals(.OperationList) Then
                    Return False
                End If
                If Not Me.IppSslSetting.Equals(.IppSslSetting) Then
                    Return False
                End If
                If Not Me.HTTPVersionSetting.Equals(.HTTPVersionSetting) Then
                    Return False
                End If

                Return True
            End With
        End Function


        ''' <summary>
        ''' This property is not serialized and shares its field with Enable. The getter uses VB
        ''' conversion: "True" or "False" in any case, or numeric text with zero as False. Any other
        ''' text, an empty string included, throws InvalidCastException. The setter writes "True" or
        ''' "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsEnable, applied to the AcceptingJob field.
        ''' </summary>
        <XmlIgnore()> Public Property IsAcceptingJob() As Boolean
            Get
                Return CType(myAcceptingJob, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myAcceptingJob = CStr(value)
            End Set
        End Property
    End Class

End Namespace
