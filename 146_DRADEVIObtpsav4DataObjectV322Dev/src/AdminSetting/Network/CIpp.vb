' Holds one IPP print-service settings record for XML serialization under the type name Ipp. Flags
' are kept as strings, and the record nests authentication, printer-URI and operation objects.
' Copy builds a new instance field by field and asks each nested object for its own Copy. Equals
' walks the same members in the same order and stops at the first mismatch. The Is-prefixed
' Boolean properties are left out of the XML and read and write the same backing strings as Enable
' and AcceptingJob, so a change made through either form shows up in the other.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Ipp v f[^
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Ipp")> _
    Public Class CIpp
        ''' <summary>
        ''' Starts as Boolean.FalseString, "False", so a new record is disabled and IsEnable can
        ''' convert the value without error.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        ''' <summary>
        ''' Ipp @\Lm
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Private myPrinterName As String = ""
        ''' <summary>
        ''' vLB[
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal value As String)
                myPrinterName = value
            End Set
        End Property

        Private myLocation As String = ""
        ''' <summary>
        ''' ݒu
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal value As String)
                myLocation = value
            End Set
        End Property


        Private myInfo As String = ""
        ''' <summary>
        ''' ̏
        ''' </summary>
        ''' <value></value>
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
        ''' Uses the same string-flag scheme as myEnable. IsAcceptingJob converts it with CBool, so
        ''' it must hold convertible text before that property is read.
        ''' </summary>
        Private myAcceptingJob As String = Boolean.FalseString
        ''' <summary>
        ''' )
        ''' </summary>
        ''' <value></value>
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
        ''' Created eagerly, like the other child objects, so Copy and Equals can call into it on a
        ''' fresh instance without a null check. Assigning Nothing through the setter makes those
        ''' calls throw NullReferenceException.
        ''' </summary>
        Private myIppAuthentication As New CIppAuthentication
        ''' <summary>
        ''' IppAuthentication v f[^
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property IppAuthentication() As CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal value As CIppAuthentication)
                myIppAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' PrinterUriList_MAX, declared below the property, gives 6 as the entry limit, but neither
        ''' this field nor its setter checks the count.
        ''' </summary>
        Private myPrinterUriList As New CPrinterUriList
        ''' <summary>
        ''' PrinterUri z
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property PrinterUriList() As CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal value As CPrinterUriList)
                myPrinterUriList = value
            End Set
        End Property

        ''' <summary>
        ''' Uri o^ő吔
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PrinterUriList_MAX As Integer = 6

        ''' <summary>
        ''' OperationList_MAX below is likewise 6, and this class does not check it either.
        ''' </summary>
        Private myOperationList As New COperationList
        ''' <summary>
        ''' OperationList v f[^
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property OperationList() As COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal value As COperationList)
                myOperationList = value
            End Set
        End Property

        ''' <summary>
        ''' OperationList  o^ő吔
        ''' </summary>
        ''' <remarks></remarks>
        Public Const OperationList_MAX As Integer = 6

        ''' <summary>
        ''' Rs[MɎgpB
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CIpp
            ' The strings are assigned directly; they are immutable, so sharing them is harmless.
            ' The three child objects are assigned from their own Copy results rather than by
            ' reference.
            Dim obj As New CIpp()
            With obj
                ' Copies the raw string instead of going through IsEnable, so text that CBool
                ' would reject is carried over unchanged rather than throwing.
                .Enable = Enable
                .PrinterName = PrinterName
                .Location = Location
                .Info = Info
                .AcceptingJob = AcceptingJob
                .IppAuthentication = IppAuthentication.Copy()
                .PrinterUriList = PrinterUriList.Copy()
                .OperationList = OperationList.Copy()
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Rs[Ƀf[^r
        ''' </summary>
        ''' <param name="objInfo">URq</param>
        ''' <returns>`True:Rs[     False:Rs[mGȂ</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpp) As Boolean
            ' This overloads Object.Equals rather than overriding it, so it runs only when the
            ' argument is statically typed CIpp. A Nothing argument fails with
            ' NullReferenceException at the first member read. String comparison is ordinal and
            ' case-sensitive, so "true" and "True" count as different.
            With objInfo
                ' Members are checked in the order Copy assigns them, and the first difference
                ' returns False. The three child objects are compared through their own Equals.
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf PrinterName.Equals(.PrinterName) = False Then
                    Return False
                ElseIf Location.Equals(.Location) = False Then
                    Return False
                ElseIf Info.Equals(.Info) = False Then
                    Return False
                ElseIf AcceptingJob.Equals(.AcceptingJob) = False Then
                    Return False
                ElseIf IppAuthentication.Equals(.IppAuthentication) = False Then
                    Return False
                ElseIf PrinterUriList.Equals(.PrinterUriList) = False Then
                    Return False
                ElseIf OperationList.Equals(.OperationList) = False Then
                    Return False
                End If

            End With
            ' Reached only when every member, including the three child objects, matched.
            Return True
        End Function

        ''' <summary>
        ''' System.Boolean 
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool on a String throws InvalidCastException for text it cannot convert, for
                ' example an empty string stored through Enable. "True" and "False" convert
                ' normally.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean gives "True" or "False", the same text as Boolean.TrueString
                ' and FalseString, so a value written here reads back consistently through Enable
                ' and in XML.
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' System.Boolean 
        ''' AcceptingJob
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                ' Applies the same conversion and the same failure rule as IsEnable to the
                ' AcceptingJob string.
                Return CBool(myAcceptingJob)
            End Get
            Set(ByVal value As Boolean)
                myAcceptingJob = CStr(value)
            End Set
        End Property

    End Class
End Namespace
