' Holds operation-lock settings: a collection of protected copy programs and seven string lock
' values, all exposed as read/write properties for XML serialization. The strings are
' auto-implemented properties that start as "", and the collection is created at construction, so
' a new instance has no Nothing members. Copy builds a new instance, sending the collection
' through its own Copy and assigning the strings directly. Equals checks the collection first,
' then each lock string in declaration order, and returns False at the first mismatch.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 操作レベル
    ''' </summary>
    ''' <remarks></remarks>
#Region "COperationLevel"
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
    Public Class COperationLevel
#Region "Declarations"
        ''' <summary>
        ''' Backing field for ProtectCopyProgramList, the only member here not written as an
        ''' auto-property. Copy reads this field directly instead of the property, which gives the
        ''' same value because the property adds no logic.
        ''' </summary>
        Private myProtectCopyProgramList As New Parameter.CProtectCopyProgramCollection
#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
#Region "New()"
        ''' <summary>
        ''' The parameterless constructor is what XmlSerializer uses to create instances. All
        ''' defaults come from the field and property initializers.
        ''' </summary>
        Sub New()
        End Sub
#End Region
#End Region
#End Region

        ''' <summary>
        ''' プロテクトコピープログラムを取得または設定します。
        ''' </summary>
        ''' <value>プロテクトコピープログラム[CProtectCopyProgramCollection]</value>
        ''' <returns>プロテクトコピープログラム</returns>
        ''' <remarks></remarks>
        Public Property ProtectCopyProgramList() As Parameter.CProtectCopyProgramCollection
            Set(ByVal value As Parameter.CProtectCopyProgramCollection)
                ' Accepts Nothing without complaint, after which Copy and Equals throw
                ' NullReferenceException at the collection step.
                myProtectCopyProgramList = value
            End Set
            Get
                Return myProtectCopyProgramList
            End Get
        End Property

#Region "Property"
        ''' <summary>
        ''' 変倍ロック
        ''' </summary>
        ''' <value>変倍ロック[String]</value>
        ''' <returns>変倍ロック[String]</returns>
        ''' <remarks></remarks>
        Public Property MagnificationLock() As String = ""

        ''' <summary>
        ''' オーバーレイロック
        ''' </summary>
        ''' <value>オーバーレイロック[String]</value>
        ''' <returns>オーバーレイロック[String]</returns>
        ''' <remarks></remarks>
        Public Property OverlayLock() As String = ""

        ''' <summary>
        ''' アドレスロック
        ''' </summary>
        ''' <value>アドレスロック[String]</value>
        ''' <returns>アドレスロック[String]</returns>
        ''' <remarks></remarks>
        Public Property AddressLock() As String = ""

        ''' <summary>
        ''' ジョブ削除ロック
        ''' </summary>
        ''' <value>ジョブ削除ロック[String]</value>
        ''' <returns>ジョブ削除ロック[String]</returns>
        ''' <remarks></remarks>
        Public Property DeleteJobLock() As String = ""

        ''' <summary>
        ''' ジョブ優先変更ロック
        ''' </summary>
        ''' <value>ジョブ優先変更ロック[String]</value>
        ''' <returns>ジョブ優先変更ロック[String]</returns>
        ''' <remarks></remarks>
        Public Property PriorityJobChangeLock() As String = ""

        ''' <summary>
        ''' 宛先直接入力ロック
        ''' </summary>
        ''' <value>宛先直接入力ロック[String]</value>
        ''' <returns>宛先直接入力ロック[String]</returns>
        ''' <remarks></remarks>
        Public Property DirectEditAddressLock() As String = ""

        ''' <summary>
        ''' FROM宛先宛先直接入力ロック
        ''' </summary>
        ''' <value>FROM宛先直接入力ロック[String]</value>
        ''' <returns>FROM宛先直接入力ロック[String]</returns>
        ''' <remarks></remarks>
        Public Property FromAddressLock() As String = ""
#End Region

#Region "public function"
#Region "Copy"
        ''' <summary>
        ''' 操作レベル[COperationLevel]をコピーして返します
        ''' </summary>
        ''' <returns>COperationLevel</returns>
        ''' <remarks></remarks>
        Public Overloads Function Copy() As COperationLevel
            Dim objInfo_new As New COperationLevel
            With objInfo_new
                ' The collection gets whatever its own Copy returns instead of this field's
                ' reference. If the field is Nothing, this line throws before any lock string is
                ' copied.
                .ProtectCopyProgramList = myProtectCopyProgramList.Copy
                ' Lock strings are assigned directly; strings are immutable, so sharing them is
                ' harmless.
                .MagnificationLock = MagnificationLock
                .OverlayLock = OverlayLock
                .AddressLock = AddressLock
                .DeleteJobLock = DeleteJobLock
                .PriorityJobChangeLock = PriorityJobChangeLock
                .DirectEditAddressLock = DirectEditAddressLock
                .FromAddressLock = FromAddressLock
            End With
            Return objInfo_new
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' 操作レベル[COperationLevel]の値を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致/False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean
            ' Overloads adds Equals(COperationLevel) beside the inherited Equals(Object) instead
            ' of replacing it. Calls through an Object-typed reference, and hash-based
            ' collections, still use reference equality.
            With objInfo
                ' objInfo must not be Nothing. The collection is compared first, so a difference
                ' there returns before any lock string is read.
                If Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) = False Then
                    Return False
                End If
                ' String comparison here is ordinal and case-sensitive. A lock holding Nothing on
                ' this side throws NullReferenceException, while Nothing only on objInfo's side
                ' just gives False.
                If Me.MagnificationLock.Equals(.MagnificationLock) = False Then
                    Return False
                End If
                If Me.OverlayLock.Equals(.OverlayLock) = False Then
                    Return False
                End If
                If Me.AddressLock.Equals(.AddressLock) = False Then
                    Return False
                End If
                If Me.DeleteJobLock.Equals(.DeleteJobLock) = False Then
                    Return False
                End If
                If Me.PriorityJobChangeLock.Equals(.PriorityJobChangeLock) = False Then
                    Return False
                End If
                If Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) = False Then
                    Return False
                End If
                If Me.FromAddressLock.Equals(.FromAddressLock) = False Then
                    Return False
                End If
            End With
            ' Reached only after the collection and all seven lock strings matched.
            Return True
        End Function
#End Region

#End Region

    End Class
#End Region

End Namespace
