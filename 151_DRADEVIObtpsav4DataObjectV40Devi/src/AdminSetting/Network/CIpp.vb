' Holds one block of IPP print settings as an XML-serializable object: five text settings plus
' three sub-objects for authentication, printer URIs and operations. On/off settings are kept as
' "True"/"False" strings, and the Is* properties convert them to and from Boolean. Those Is*
' properties carry XmlIgnore, so only the string form reaches the XML. Copy builds a deep clone by
' running each sub-object through its own Copy. Equals compares every field in declaration order,
' so a field added to the class must also be added to both methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
''' <summary>
''' XmlSerializer writes this class under the XML type name "Ipp" rather than the class name.
''' </summary>
<System.Xml.Serialization.XmlType("Ipp")> _
Public Class CIpp

#Region "Constructor"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' コンストラクタ カプセル内部 メンバ変数 初期値設定　
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' <para>
    ''' </para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        ' 内部メンバ変数初期化
        myEnable = "False"
        ' Text fields start as empty strings rather than Nothing, because Copy and Equals call
        ' methods on every field without checking for Nothing first.
        myPrinterName = ""
        myLocation = ""
        myInfo = ""
        ' Starts as "False", the same text that CType(False, String) produces. A fresh object
        ' therefore compares equal to one whose IsAcceptingJob was set to False.
        myAcceptingJob = "False"
        ' The three sub-objects are created here because Copy and Equals call methods on them and
        ' would throw NullReferenceException on Nothing.
        myIppAuthentication = New CIppAuthentication
        myPrinterUriList = New CPrinterUriList
        myOperationList = New COperationList
    End Sub
#End Region

#Region "Enum & Const Definition"
    ''' <summary>
    ''' Public value of 6 that other code can read; nothing in this class checks PrinterUriList
    ''' against it.
    ''' </summary>
    Public Const PrinterUriList_MAX As Integer = 6
    ''' <summary>
    ''' Public value of 6 that other code can read; nothing in this class checks OperationList
    ''' against it.
    ''' </summary>
    Public Const OperationList_MAX As Integer = 6
#End Region

#Region "Member"
    ''' <summary>
    ''' On/off settings are stored as strings because these fields are what XmlSerializer writes;
    ''' IsEnable and IsAcceptingJob convert them to Boolean.
    ''' </summary>
    Private myEnable As String
    Private myPrinterName As String
    Private myLocation As String
    Private myInfo As String
    Private myAcceptingJob As String
    ''' <summary>
    ''' Sub-objects are owned by this instance; Copy replaces them with clones rather than sharing
    ''' references.
    ''' </summary>
    Private myIppAuthentication As CIppAuthentication
    Private myPrinterUriList As CPrinterUriList
    Private myOperationList As COperationList
#End Region

#Region "Properties"

#Region "Enable"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Enable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            ' Any string is accepted here without checking. A value such as "" or "On" is stored,
            ' but it makes IsEnable throw InvalidCastException when read.
            Me.myEnable = Value
        End Set
    End Property
#End Region

#Region "PrinterName"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' PrinterName
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property PrinterName() As String
        Get
            Return Me.myPrinterName
        End Get
        Set(ByVal Value As String)
            Me.myPrinterName = Value
        End Set
    End Property
#End Region

#Region "Location"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Location
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property Location() As String
        Get
            Return Me.myLocation
        End Get
        Set(ByVal Value As String)
            Me.myLocation = Value
        End Set
    End Property
#End Region

#Region "Info"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Info
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property Info() As String
        Get
            Return Me.myInfo
        End Get
        Set(ByVal Value As String)
            Me.myInfo = Value
        End Set
    End Property
#End Region

#Region "AcceptingJob"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' AcceptingJob
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property AcceptingJob() As String
        Get
            Return Me.myAcceptingJob
        End Get
        Set(ByVal Value As String)
            ' Any string is accepted here without checking, with the same effect on IsAcceptingJob
            ' as Enable has on IsEnable.
            Me.myAcceptingJob = Value
        End Set
    End Property
#End Region

#Region "IppAuthentication"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' IppAuthentication
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property IppAuthentication() As CIppAuthentication
        Get
            Return Me.myIppAuthentication
        End Get
        Set(ByVal Value As CIppAuthentication)
            Me.myIppAuthentication = Value
        End Set
    End Property
#End Region

#Region "PrinterUriList"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' PrinterUriList
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property PrinterUriList() As CPrinterUriList
        Get
            Return Me.myPrinterUriList
        End Get
        Set(ByVal Value As CPrinterUriList)
            Me.myPrinterUriList = Value
        End Set
    End Property
#End Region

#Region "OperationList"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' OperationList
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Property OperationList() As COperationList
        Get
            Return Me.myOperationList
        End Get
        Set(ByVal Value As COperationList)
            Me.myOperationList = Value
        End Set
    End Property
#End Region

#End Region

#Region "Functions"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' オブジェクトの内容を複製します。
    ''' </summary>
    ''' <returns>複製したクラス</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' <para>
    ''' </para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Function Copy() As CIpp

        ' インスタンス生成
        Dim objClass As CIpp = New CIpp

        ' クラス内容をコピー
        With objClass

            ' Strings are assigned directly because .NET strings are immutable, so sharing them
            ' between the two objects is harmless.
            .Enable = Enable
            .PrinterName = PrinterName
            .Location = Location
            .Info = Info
            .AcceptingJob = AcceptingJob
            ' Each sub-object goes through its own Copy instead of being assigned. If one was set
            ' to Nothing, this call throws NullReferenceException.
            .IppAuthentication = IppAuthentication.Copy()
            .PrinterUriList = PrinterUriList.Copy()
            .OperationList = OperationList.Copy()
        End With

        ' The returned object holds the copied values; the default sub-objects made by its
        ' constructor have been replaced.
        Return objClass
    End Function


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' オブジェクトの内容を比較します。
    ''' </summary>
    ''' <returns>True:等しい / False:等しくない</returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' <para>
    ''' </para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CIpp) As Boolean

        ' The result starts as False so that each early Exit Function reports "not equal". Only
        ' reaching the end returns True.
        Equals = False

        ' objInfo must not be Nothing, because the first member access on it throws
        ' NullReferenceException.
        With objInfo

            ' String.Equals is ordinal and case-sensitive. For example, Enable "True" against
            ' "true" is a mismatch, even though IsEnable reads True for both.
            If Me.Enable.Equals(.Enable) = False Then Exit Function
            If Me.PrinterName.Equals(.PrinterName) = False Then Exit Function
            If Me.Location.Equals(.Location) = False Then Exit Function
            If Me.Info.Equals(.Info) = False Then Exit Function
            If Me.AcceptingJob.Equals(.AcceptingJob) = False Then Exit Function
            ' Sub-objects are compared through their own Equals, and the check stops at the first
            ' field that differs.
            If Me.IppAuthentication.Equals(.IppAuthentication) = False Then Exit Function
            If Me.PrinterUriList.Equals(.PrinterUriList) = False Then Exit Function
            If Me.OperationList.Equals(.OperationList) = False Then Exit Function
        End With

        Return True
    End Function
#End Region

#Region "Boolean Properties"

#Region "IsEnable"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Enableの真偽値プロパティ
    ''' </summary>
    ''' <returns>True: 有効 False: 無効</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para></para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' CType accepts "True"/"False" in any case, and accepts numeric text where non-zero
            ' means True. An empty string or other text throws InvalidCastException.
            Return CType(myEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' CType(Boolean, String) writes "True" or "False", which matches the constructor's
            ' default form.
            myEnable = CType(Value, String)
        End Set
    End Property
#End Region

#Region "IsAcceptingJob"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' AcceptingJobの真偽値プロパティ
    ''' </summary>
    ''' <returns>True: 有効 False: 無効</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' <para></para>
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAcceptingJob() As Boolean
        Get
            ' Uses the same string-to-Boolean conversion as IsEnable, so an AcceptingJob of ""
            ' throws InvalidCastException.
            Return CType(myAcceptingJob, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myAcceptingJob = CType(Value, String)
        End Set
    End Property
#End Region
#End Region

End Class
End Namespace
