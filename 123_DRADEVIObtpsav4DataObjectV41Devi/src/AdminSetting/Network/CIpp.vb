' Holds the IPP print settings as data for XmlSerializer, written under the type name Ipp. Each
' flag is stored as "True"/"False" text so it serializes as plain text, and IsEnable and
' IsAcceptingJob, both marked XmlIgnore, convert that text to and from Boolean. The
' authentication, printer URI list and operation list objects are created with each instance, so
' they are not Nothing unless a caller assigns Nothing. Copy and Equals go through the same eight
' properties in the same order, so a new property has to be added to both.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' IPP設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="Ipp")> _
    Public Class CIpp
        ''' <summary>
        ''' Starts as "False", the text Boolean.ToString produces, so IsEnable can convert it; text
        ''' that is neither a Boolean word nor a number makes IsEnable throw InvalidCastException.
        ''' </summary>
        Private myEnable As String = False.ToString
        Private myPrinterName As String = ""
        Private myLocation As String = ""
        Private myInfo As String = ""
        Private myAcceptingJob As String = False.ToString

        ''' <summary>
        ''' Printer Uriの最大数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const PrinterUriList_MAX As Integer = 6
        ''' <summary>
        ''' Operationsの最大数
        ''' </summary>
        ''' <remarks></remarks>
        Public Const OperationList_MAX As Integer = 6

        ''' <summary>
        ''' IPP設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Printer Name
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
        ''' Location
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
        ''' Info
        ''' </summary>
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property
        ''' <summary>
        ''' Accepting Job
        ''' </summary>
        Public Property AcceptingJob() As String
            Get
                Return myAcceptingJob
            End Get
            Set(ByVal value As String)
                myAcceptingJob = value
            End Set
        End Property
        ''' <summary>
        ''' IPP Authentication
        ''' </summary>
        Public Property IppAuthentication() As Parameter.CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal value As Parameter.CIppAuthentication)
                myIppAuthentication = value
            End Set
        End Property
        ''' <summary>
        ''' A class-level Dim is a private field; creating the object here keeps IppAuthentication
        ''' non-Nothing for a new instance, which Copy and Equals need because they call members on
        ''' it without checking.
        ''' </summary>
        Dim myIppAuthentication As New Parameter.CIppAuthentication
        ''' <summary>
        ''' Printer Uri List
        ''' </summary>
        Public Property PrinterUriList() As Parameter.CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal value As Parameter.CPrinterUriList)
                myPrinterUriList = value
            End Set
        End Property
        Dim myPrinterUriList As New Parameter.CPrinterUriList
        ''' <summary>
        ''' Operation List
        ''' </summary>
        Public Property OperationList() As Parameter.COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal value As Parameter.COperationList)
                myOperationList = value
            End Set
        End Property
        Dim myOperationList As New Parameter.COperationList

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpp
            ' Strings are immutable, so the five text properties are simply assigned; the three
            ' nested objects go through their own Copy instead of handing the same reference to
            ' the new instance.
            Dim ret As New CIpp()
            With ret
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                .Location = Me.Location
                .Info = Me.Info
                .AcceptingJob = Me.AcceptingJob
                .IppAuthentication = Me.IppAuthentication.Copy
                .PrinterUriList = Me.PrinterUriList.Copy
                .OperationList = Me.OperationList.Copy
            End With
            Return ret
        End Function

        ''' <summary>
        ''' 比較処理の実装。
        ''' </summary>
        ''' <param name="objInfo">比較対象の情報</param>
        ''' <returns>True：同値、False：非同値</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpp) As Boolean
            ' Compares one property at a time with String.Equals, which is ordinal and
            ' case-sensitive, so "true" and "True" differ; it returns False at the first mismatch.
            ' A Nothing objInfo throws NullReferenceException, a Nothing property on this side
            ' throws, and a Nothing property on the other side just compares unequal.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.PrinterName.Equals(.PrinterName) Then Return False
                If Not Me.Location.Equals(.Location) Then Return False
                If Not Me.Info.Equals(.Info) Then Return False
                If Not Me.AcceptingJob.Equals(.AcceptingJob) Then Return False
                If Not Me.IppAuthentication.Equals(.IppAuthentication) Then Return False
                If Not Me.PrinterUriList.Equals(.PrinterUriList) Then Return False
                If Not Me.OperationList.Equals(.OperationList) Then Return False
                Return True
            End With
        End Function

        ''' <summary>
        ''' IPP設定
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CType accepts "True" or "False" in any letter case, and numeric text by zero or
                ' non-zero; for example "1" reads True, while an empty string throws
                ' InvalidCastException.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' The implicit Boolean-to-String conversion stores "True" or "False", the same
                ' form as the field's default.
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Accepting Job
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                ' Follows the same conversion rules as IsEnable; a new instance reads False
                ' because AcceptingJob starts as "False".
                Return CType(myAcceptingJob, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", so a value set here reads back unchanged through
                ' AcceptingJob and IsAcceptingJob.
                myAcceptingJob = value
            End Set
        End Property
    End Class
End Namespace
