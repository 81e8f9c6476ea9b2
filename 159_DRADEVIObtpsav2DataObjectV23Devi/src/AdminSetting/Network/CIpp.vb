' Holds IPP printing settings for XML serialization. It carries enable and accepting-job flags,
' the printer name, location and information text, and nested authentication, printer URI and
' operation list objects. Two public constants, 8 and 6, are named as maxima for the URI and
' operation lists, but this class never checks them. Copy builds a new object, assigning the
' strings directly and taking each nested object from its own Copy. Equals compares the five
' strings and then the three nested objects in declaration order, returning at the first mismatch.
' IsEnable and IsAcceptingJob are Boolean views over the Enable and AcceptingJob strings and are
' left out of the XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

''' <summary>
''' Network Setting IPP Class
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CIpp
    ''' <summary>
    ''' PrinterUriListNX[bN
    ''' </summary>
    ''' <remarks></remarks>
    Public Const PrinterUriList_MAX As Integer = 8
    ''' <summary>
    ''' OperationListNX[bN
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OperationList_MAX As Integer = 6

    ''' <summary>
    ''' IPPL/  (1byte)   
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>1byte</remarks>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    ''' <summary>
    ''' This field and myAcceptingJob both start as "False", so the Boolean properties can convert
    ''' them with CBool on a new object. The text fields start empty.
    ''' </summary>
    Private myEnable As String = "False" '(m)1byte

    ''' <summary>
    ''' Printer Name    (64byte)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>64byte</remarks>
    Public Property PrinterName() As String
        Get
            Return myPrinterName
        End Get
        Set(ByVal Value As String)
            myPrinterName = Value
        End Set
    End Property
    Private myPrinterName As String = ""

    ''' <summary>
    ''' Location(1024byte)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>1024byte</remarks>
    Public Property Location() As String
        Get
            Return myLocation
        End Get
        Set(ByVal Value As String)
            myLocation = Value
        End Set
    End Property
    Private myLocation As String = ""

    ''' <summary>
    ''' Information(1024byte)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>1024byte</remarks>
    Public Property Info() As String
        Get
            Return myInfo
        End Get
        Set(ByVal Value As String)
            myInfo = Value
        End Set
    End Property
    Private myInfo As String = ""

    ''' <summary>
    ''' Accepting Job    (5byte)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>5byte</remarks>
    Public Property AcceptingJob() As String
        Get
            Return myAcceptingJob
        End Get
        Set(ByVal Value As String)
            myAcceptingJob = Value
        End Set
    End Property
    ''' <summary>
    ''' The remark gives 5 bytes, which is the length of "False", the longer of the two strings CStr
    ''' produces for a Boolean.
    ''' </summary>
    Private myAcceptingJob As String = "False"

    ''' <summary>
    ''' IPP Authentication    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property IppAuthentication() As Parameter.CIppAuthentication
        Get
            Return myIppAuthentication
        End Get
        Set(ByVal Value As Parameter.CIppAuthentication)
            myIppAuthentication = Value
        End Set
    End Property
    ''' <summary>
    ''' All three nested objects are created together with the class. Copy and Equals use them
    ''' without null checks, so assigning Nothing through any of their setters makes those methods
    ''' throw.
    ''' </summary>
    Private myIppAuthentication As New Parameter.CIppAuthentication

    ''' <summary>
    ''' Printer URI    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PrinterUriList() As Parameter.CPrinterUriList
        Get
            Return myPrinterUriList
        End Get
        Set(ByVal Value As Parameter.CPrinterUriList)
            myPrinterUriList = Value
        End Set
    End Property
    Private myPrinterUriList As New Parameter.CPrinterUriList

    ''' <summary>
    ''' Operation    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OperationList() As Parameter.COperationList
        Get
            Return myOperationList
        End Get
        Set(ByVal Value As Parameter.COperationList)
            myOperationList = Value
        End Set
    End Property
    Private myOperationList As New Parameter.COperationList

#Region " Public Function "

    ''' <summary>
    ''' R[
    ''' </summary>
    ''' <returns>R[yCV</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function Copy() As CIpp
        Dim objInfo As New CIpp
        With objInfo
            .Enable = Me.Enable
            .PrinterName = Me.PrinterName
            .Location = Me.Location
            .Info = Me.Info
            .AcceptingJob = Me.AcceptingJob
            ' Each nested object is copied through its own Copy method rather than by assigning
            ' the reference held here.
            .IppAuthentication = Me.IppAuthentication.Copy()
            .PrinterUriList = Me.PrinterUriList.Copy()
            .OperationList = Me.OperationList.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' f[^r
    ''' </summary>
    ''' <returns>
    ''' True : ΏۃI[Ft@CX    
    ''' False : Ώۃ}~}ti[X{t@lg񂠂   
    ''' </returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function Equals(ByVal objInfo As CIpp) As Boolean

        ' objInfo must not be Nothing. String fields are compared with ordinal, case-sensitive
        ' String.Equals, so a PrinterName of "Printer" and one of "printer" are unequal.
        With objInfo

            'ʃv
            If Me.Enable.Equals(.Enable) = False Then
                Return (False)
            End If
            If Me.PrinterName.Equals(.PrinterName) = False Then
                Return (False)
            End If
            If Me.Location.Equals(.Location) = False Then
                Return (False)
            End If
            If Me.Info.Equals(.Info) = False Then
                Return (False)
            End If
            If Me.AcceptingJob.Equals(.AcceptingJob) = False Then
                Return (False)
            End If
            If Me.IppAuthentication.Equals(.IppAuthentication) = False Then
                Return (False)

            End If
            '20090107-2 update start
            'PrinterUriList
            'OperationListNf[^
            If Me.PrinterUriList.Equals(.PrinterUriList) = False Then
                ' The URI and operation lists are compared through their own Equals, and only once
                ' all five strings and the authentication object have matched.
                Return (False)
            End If
            If Me.OperationList.Equals(.OperationList) = False Then
                Return (False)
            End If
            '20090107-2 update end

        End With

        ' Reached only when all eight members match.
        Return (True)

    End Function

#End Region

    ''' <summary>
    ''' Enable as Boolean
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Accepting Job as Boolean
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsAcceptingJob() As Boolean
        Get
            ' CBool converts "True" or "False" in any letter case. Any other stored text that
            ' cannot be converted throws InvalidCastException.
            Return CBool(myAcceptingJob)
        End Get
        Set(ByVal Value As Boolean)
            ' Writes back "True" or "False", so the value stays within the 5 bytes given in the
            ' remark on AcceptingJob.
            myAcceptingJob = CStr(Value)
        End Set
    End Property

End Class

End Namespace
