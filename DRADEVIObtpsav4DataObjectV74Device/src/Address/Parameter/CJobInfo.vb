' Holds one job's settings as XML-serializable values: job type, job name, box ID, box password
' and a proof-print flag, all kept as text, plus four nested parameter objects. The constructor
' and SetDefault write the same defaults. Copy builds a new instance and sends each nested object
' through its own Copy. Equals compares field by field and passes the nested objects to their own
' typed Equals. XmlSerializer runs the parameterless constructor first, so an element missing from
' the XML keeps the default set there, and IsProofPrint gives a Boolean view of the ProofPrint
' text that is not serialized.
Option Strict On

Imports System.Text
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' Every parameter class here uses this same XML namespace string, so changing it changes the
    ''' serialized form that existing XML has to match.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CJobInfo
        '
        ' Job Type
        ' Copy, Scan, Numbering, Hold, Print, StoredPrint, SendFAX, StoredFAXTX,
        ' StoredFAXRX, Inbound, StoredIB
        '
        Private myJobType As String
        Private myJobName As String
        Private myBoxID As String
        ''' <summary>
        ''' The nested objects are created in the constructor. Copy, Equals and SetDefault call into
        ''' them without a null check, so they hold only while no caller assigns Nothing through a
        ''' property.
        ''' </summary>
        Private myBoxAttribute As CBoxAttribute
        Private myPassword As String
        Private myBoxJobIDList As CBoxJobIDList
        ''' <summary>
        ''' Kept as text so that it serializes as a plain string. The default is "False" from
        ''' CStr(False), and IsProofPrint converts between this text and a Boolean.
        ''' </summary>
        Private myProofPrint As String
        Private myTrackInfo As CJobTrackInfo
        Private myLockJobInfo As CLockJobInfo

        ''' <summary>
        ''' [ Optional ] JobType
        ''' Copy, Scan, Numbering, Hold, Print, StoredPrint, SendFAX, StoredFAXTX,
        ''' StoredFAXRX, Inbound, StoredINbound, StoredDSend, BoxFAXTX
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property JobType() As String
            Get
                Return Me.myJobType
            End Get
            Set(ByVal Value As String)
                Me.myJobType = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ]ジョブ名
        ''' (Quiet または IC1600 以外)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property JobName() As String
            Get
                Return Me.myJobName
            End Get
            Set(ByVal Value As String)
                Me.myJobName = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] 保存先のBOXID
        ''' (777 のみ)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxID() As String
            Get
                Return Me.myBoxID
            End Get
            Set(ByVal Value As String)
                Me.myBoxID = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] BOXアトリビュート設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return Me.myBoxAttribute
            End Get
            Set(ByVal Value As CBoxAttribute)
                Me.myBoxAttribute = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ]Box Password
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] BoxJobIDListを設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxJobIDList() As CBoxJobIDList
            Get
                Return Me.myBoxJobIDList
            End Get
            Set(ByVal Value As CBoxJobIDList)
                Me.myBoxJobIDList = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] プルーフ出力可否
        ''' true false
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProofPrint() As String
            Get
                Return Me.myProofPrint
            End Get
            Set(ByVal Value As String)
                Me.myProofPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' [Optional] 課金管理情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrackInfo() As CJobTrackInfo
            Get
                Return Me.myTrackInfo
            End Get
            Set(ByVal Value As CJobTrackInfo)
                Me.myTrackInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' [ Optional ] ジョブロック
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LockJobInfo() As CLockJobInfo
            Get
                Return Me.myLockJobInfo
            End Get
            Set(ByVal Value As CLockJobInfo)
                Me.myLockJobInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' SetDefault writes these same values, so a change here needs the matching change
            ' there for a reset object to equal a new one.
            myJobType = "Copy"
            myJobName = ""
            myBoxID = "0"
            myBoxAttribute = New CBoxAttribute()
            myPassword = ""
            myBoxJobIDList = New CBoxJobIDList()
            myProofPrint = CStr(False)
            myTrackInfo = New CJobTrackInfo()
            myLockJobInfo = New CLockJobInfo()
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CJobInfo
            Dim objJobInfo As New CJobInfo()

            ' Strings are immutable, so they are assigned directly. The nested objects go through
            ' their own Copy, so the clone shares no mutable object with the source.
            With objJobInfo
                .JobType = Me.JobType
                .JobName = Me.JobName
                .BoxID = Me.BoxID
                ' BoxAttribute must not be Nothing here, because Copy is called on it directly;
                ' the same holds for the other three nested members below.
                .BoxAttribute = Me.BoxAttribute.Copy()
                .Password = Me.Password
                .BoxJobIDList = Me.BoxJobIDList.Copy()
                .ProofPrint = Me.ProofPrint
                .TrackInfo = Me.TrackInfo.Copy()
                .LockJobInfo = Me.LockJobInfo.Copy()
            End With

            Return objJobInfo
        End Function

        ''' <summary>
        ''' 同じ内容かチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CJobInfo) As Boolean
            ' objInfo must not be Nothing, since the first member access in the With block would
            ' throw. This overload runs only when the argument is typed as CJobInfo; through an
            ' Object reference, the inherited Object.Equals runs instead.
            With objInfo
                ' String.Equals is ordinal and case-sensitive. A ProofPrint of "true" therefore
                ' differs from "True", although IsProofPrint reads both as True. The checks stop
                ' at the first mismatch, so later fields and nested calls are skipped.
                If Not Me.JobType.Equals(.JobType) Then Return False
                If Not Me.JobName.Equals(.JobName) Then Return False
                If Not Me.BoxID.Equals(.BoxID) Then Return False
                If Not Me.BoxAttribute.Equals(.BoxAttribute) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.BoxJobIDList.Equals(.BoxJobIDList) Then Return False
                If Not Me.ProofPrint.Equals(.ProofPrint) Then Return False
                If Not Me.TrackInfo.Equals(.TrackInfo) Then Return False
                If Not Me.LockJobInfo.Equals(.LockJobInfo) Then Return False

            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Sub SetDefault()
            myJobType = "Copy"
            myJobName = ""
            myBoxID = "0"
            ' BoxAttribute, TrackInfo and LockJobInfo are reset in place, so any holder of those
            ' references sees the reset. The box job ID list gets a new instance instead, and a
            ' list handed out earlier keeps its contents.
            myBoxAttribute.SetDefault()
            myPassword = ""
            myBoxJobIDList = New CBoxJobIDList
            myProofPrint = CStr(False)
            myTrackInfo.SetDefault()
            myLockJobInfo.SetDefault()
        End Sub


#Region " XmlIgnoreとの組合せのProperty "

        ''' <summary>
        ''' [ Optional ] プルーフ出力可否
        ''' true false
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsProofPrint() As Boolean
            Get
                ' CBool reads "True" or "False" in any letter case, as written by CStr or read
                ' from XML. Text it cannot convert, such as an empty string, makes the getter
                ' throw.
                Return CBool(Me.myProofPrint)
            End Get

            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", so a value set here comes back unchanged through
                ' ProofPrint and the XML text.
                Me.myProofPrint = CStr(Value)
            End Set
        End Property

#End Region

    End Class

End Namespace
