' Describes one stored job: its kind, name, box number and password, plus nested objects for box
' attributes, the job ID list, job tracking and lock settings, and a proof-print flag kept as
' text. Values are strings, so XmlSerializer writes them as they are. IsProofPrint gives a Boolean
' view of the same ProofPrint text and is left out of serialization. The constructor and
' SetDefault set the same defaults ("Copy", empty name and password, box "0", proof print
' "False"). Copy and Equals walk the members in the same order, so a new member needs all four
' updated.
Option Strict On
Option Explicit On

Namespace Address.Parameter
    ''' <summary>
    ''' ジョブ情報の取得設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CJobInfo
        '''<summary>蓄積ジョブ種別</summary>
        Private myJobType As String
        '''<summary>ジョブ名</summary>
        Private myJobName As String
        '''<summary>ジョブの保存先が「HDD」「Local」時に使用</summary>
        Private myBoxID As String
        '''<summary>属性情報</summary>
        Private myBoxAttribute As CBoxAttribute
        '''<summary>パスワード</summary>
        Private myPassword As String
        '''<summary>JOBIDリスト情報</summary>
        Private myBoxJobIDList As CBoxJobIDList
        '''<summary>プルーフプリント指定</summary>
        Private myProofPrint As String
        ''' <summary>ジョブトラック</summary>
        Private myTrackInfo As CJobTrackInfo
        ''' <summary>ロックジョブ情報</summary>
        Private myLockJobInfo As CLockJobInfo

        '''<summary>蓄積ジョブ種別</summary>
        Public Property JobType() As String
            Get
                Return myJobType
            End Get
            Set(ByVal strValue As String)
                myJobType = strValue
            End Set
        End Property

        '''<summary>ジョブ名</summary>
        Public Property JobName() As String
            Get
                Return myJobName
            End Get
            Set(ByVal strValue As String)
                myJobName = strValue
            End Set
        End Property


        '''<summary>ジョブの保存先が「HDD」「Local」時に使用</summary>
        Public Property BoxID() As String
            Get
                Return myBoxID
            End Get
            Set(ByVal strValue As String)
                myBoxID = strValue
            End Set
        End Property

        '''<summary>属性情報</summary>
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return myBoxAttribute
            End Get
            Set(ByVal objValue As CBoxAttribute)
                myBoxAttribute = objValue
            End Set
        End Property

        '''<summary>パスワード</summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal strValue As String)
                myPassword = strValue
            End Set
        End Property

        '''<summary>JOBIDリスト情報</summary>
        Public Property BoxJobIDList() As CBoxJobIDList
            Get
                Return myBoxJobIDList
            End Get
            Set(ByVal objValue As CBoxJobIDList)
                myBoxJobIDList = objValue
            End Set
        End Property

        ''' <summary>
        ''' Pull Protect 及び　ProofPrint指定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProofPrint() As String
            Get
                Return myProofPrint
            End Get
            Set(ByVal strValue As String)
                myProofPrint = strValue
            End Set
        End Property

        '''<summary>ジョブトラック</summary>
        Public Property TrackInfo() As CJobTrackInfo
            Get
                Return myTrackInfo
            End Get
            Set(ByVal objValue As CJobTrackInfo)
                myTrackInfo = objValue
            End Set
        End Property

        '''<summary>ロックジョブ情報</summary>
        Public Property LockJobInfo() As CLockJobInfo
            Get
                Return myLockJobInfo
            End Get
            Set(ByVal objValue As CLockJobInfo)
                myLockJobInfo = objValue
            End Set
        End Property

        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            '属性はここで設定 
            myJobType = "Copy"
            myJobName = ""
            ' The box ID default is the text "0", not an empty string. Equals compares text, so ""
            ' or "00" does not match a freshly built object.
            myBoxID = "0"
            myBoxAttribute = New CBoxAttribute()
            myPassword = ""
            myBoxJobIDList = New CBoxJobIDList()
            ' CStr(False) gives the text "False", which IsProofPrint reads back as False.
            myProofPrint = CStr(False)
            myTrackInfo = New CJobTrackInfo()
            myLockJobInfo = New CLockJobInfo()

        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CJobInfo
            ' New already creates the nested objects. They are overwritten below with the results
            ' of this instance's nested Copy methods.
            Dim jobinfo As New CJobInfo()
            With jobinfo
                .JobType = JobType
                .JobName = JobName
                .BoxID = BoxID
                .BoxAttribute = BoxAttribute.Copy()
                .Password = Password
                .BoxJobIDList = BoxJobIDList.Copy()
                .ProofPrint = Me.ProofPrint
                .TrackInfo = TrackInfo.Copy()
                .LockJobInfo = LockJobInfo.Copy()
            End With
            Return jobinfo
        End Function

        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CJobInfo) As Boolean
            ' Checks run in declaration order, ordinally and case-sensitively, and return False at
            ' the first difference. For example, JobType "copy" against "Copy" is unequal. objInfo
            ' and this instance's string members must not be Nothing, or a NullReferenceException
            ' is raised. Because ProofPrint is compared as text, "True" and "true" differ even
            ' though IsProofPrint reads both as True.
            With objInfo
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
        ''' デフォルト状態へ変更する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myJobType = "Copy"
            myJobName = ""
            myBoxID = "0"
            ' Box attributes, tracking and lock information are reset in place on the existing
            ' objects. The job ID list, by contrast, is replaced with a new instance, so a
            ' reference to the old list taken earlier keeps its old contents.
            myBoxAttribute.SetDefault()
            myPassword = ""
            myBoxJobIDList = New CBoxJobIDList()
            myProofPrint = CStr(False)
            myTrackInfo.SetDefault()
            myLockJobInfo.SetDefault()
        End Sub

        '''<summary>pull protect 及び proofprint指定</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsProofPrint() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case, or a numeric string, where
                ' zero means False. Any other text throws InvalidCastException.
                Return CBool(myProofPrint)
            End Get
            Set(ByVal flagValue As Boolean)
                ' Stores "True" or "False", so a later read of ProofPrint returns that text.
                myProofPrint = CStr(flagValue)
            End Set
        End Property
    End Class
End Namespace
