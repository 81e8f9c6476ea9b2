' IPP print service settings for XML serialization, made up of five strings and three nested
' objects. The strings are Enable, PrinterName, Location, Info and AcceptingJob. The nested
' objects cover authentication, printer URIs and operations. Copy assigns the strings and
' duplicates each nested object through its own Copy, so the result shares no nested object with
' the source. Equals checks the eight members in declaration order, using ordinal string
' comparison and the nested classes' Equals, and returns False at the first mismatch. IsEnable and
' IsAcceptingJob expose the two "True"/"False" strings as Booleans via CBool and CStr.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="Ipp")> _
    Public Class CIpp

        Public Const PrinterUriList_MAX As Integer = 6 'Ipp PrinterUriList Max is 6
        Public Const OperationList_MAX As Integer = 6 'IPP OperationList Max is 6

        ''' <summary>Enable.</summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Enable must hold text that CBool accepts, such as the default "False"; otherwise the
        ''' IsEnable getter throws InvalidCastException.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>PrinterName.</summary>
        Private myPrinterName As String = ""
        Public Property PrinterName() As String
            Get
                Return Me.myPrinterName
            End Get
            Set(ByVal Value As String)
                Me.myPrinterName = Value
            End Set
        End Property

        ''' <summary>Location.</summary>
        Private myLocation As String = ""
        Public Property Location() As String
            Get
                Return Me.myLocation
            End Get
            Set(ByVal Value As String)
                Me.myLocation = Value
            End Set
        End Property

        ''' <summary>Information.</summary>
        Private myInfo As String = ""
        Public Property Info() As String
            Get
                Return Me.myInfo
            End Get
            Set(ByVal Value As String)
                Me.myInfo = Value
            End Set
        End Property

        ''' <summary>Accepting Jobs.</summary>
        Private myAcceptingJob As String = "False"
        ''' <summary>
        ''' AcceptingJob follows the same conversion rule as Enable. IsAcceptingJob reads it with
        ''' CBool, so "" or "Yes" make its getter throw InvalidCastException, while "1" reads as
        ''' True.
        ''' </summary>
        Public Property AcceptingJob() As String
            Get
                Return Me.myAcceptingJob
            End Get
            Set(ByVal Value As String)
                Me.myAcceptingJob = Value
            End Set
        End Property

        ''' <summary>IppAuthentication.</summary>
        Private myIppAuthentication As New CIppAuthentication
        ''' <summary>
        ''' The nested objects are created eagerly so Copy and Equals can dereference them. Setting
        ''' Nothing through any of the three setters makes both methods throw
        ''' NullReferenceException.
        ''' </summary>
        Public Property IppAuthentication() As CIppAuthentication
            Get
                Return Me.myIppAuthentication
            End Get
            Set(ByVal Value As CIppAuthentication)
                Me.myIppAuthentication = Value
            End Set
        End Property

        ''' <summary>PrinterUriList.</summary>
        Private myPrinterUriList As New CPrinterUriList
        Public Property PrinterUriList() As CPrinterUriList
            Get
                Return Me.myPrinterUriList
            End Get
            Set(ByVal Value As CPrinterUriList)
                Me.myPrinterUriList = Value
            End Set
        End Property

        ''' <summary>OperationList.</summary>
        Private myOperationList As New COperationList
        Public Property OperationList() As COperationList
            Get
                Return Me.myOperationList
            End Get
            Set(ByVal Value As COperationList)
                Me.myOperationList = Value
            End Set
        End Property

        ''' <summary>CIpp.</summary>
        Public Sub New()

        End Sub

        ''' <summary>Copy.</summary>
        Public Function Copy() As CIpp

            Dim objInfo As New CIpp

            With objInfo
                ' The strings are assigned directly; sharing them is harmless because strings are
                ' immutable.
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                .Location = Me.Location
                .Info = Me.Info
                .AcceptingJob = Me.AcceptingJob
                ' Each DirectCast requires the nested Copy to return its own type; otherwise it
                ' throws InvalidCastException.
                .IppAuthentication = DirectCast(Me.IppAuthentication.Copy(), CIppAuthentication)
                .PrinterUriList = DirectCast(Me.PrinterUriList.Copy(), CPrinterUriList)
                .OperationList = DirectCast(Me.OperationList.Copy(), COperationList)

            End With

            Copy = objInfo

            ' This clears only the local variable; the function result keeps the new instance.
            objInfo = Nothing

        End Function

        ''' <summary>Equals.</summary>
        Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean

            ' A Nothing argument throws NullReferenceException at .Enable. PrinterName, Location
            ' and Info are compared case-sensitively, so "Office" and "office" differ.
            With objInfo

                'Enable
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                'PrinterName
                If Not Me.PrinterName.Equals(.PrinterName) Then
                    Return False
                End If

                'Location
                If Not Me.Location.Equals(.Location) Then
                    Return False
                End If

                'Information
                If Not Me.Info.Equals(.Info) Then
                    Return False
                End If

                'Accepting Jobs
                If Not Me.AcceptingJob.Equals(.AcceptingJob) Then
                    Return False
                End If

                'IppAuthentication
                If Not Me.IppAuthentication.Equals(.IppAuthentication) Then
                    Return False
                End If

                'PrinterUriList
                If Not Me.PrinterUriList.Equals(.PrinterUriList) Then
                    Return False
                End If

                'OperationList
                If Not Me.OperationList.Equals(.OperationList) Then
                    Return False
                End If

            End With

            objInfo = Nothing

            Return True

        End Function

#Region "Cast Methods"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, as well as numeric text. So
                ' "true" reads as True here, even though Equals treats it as different from
                ' "True".
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False", so setting the property replaces whatever
                ' accepted text was there before.
                Me.myEnable = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                ' This reads the same string that Equals compares. A round trip through
                ' IsAcceptingJob turns "1" into "True", which Equals then sees as a change.
                Return CBool(Me.myAcceptingJob)
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always leaves AcceptingJob in a form CBool can read back.
                Me.myAcceptingJob = CStr(Value)
            End Set
        End Property
#End Region

    End Class

End Namespace
