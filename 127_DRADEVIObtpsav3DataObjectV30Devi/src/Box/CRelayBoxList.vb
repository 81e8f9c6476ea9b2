' Holds box data for device configuration in XML-serializable form: two typed collections of
' CBoxInfo, used for relay boxes and user boxes, and a system box configuration made of five
' settings that each carry an enable flag and document counts as strings. Every class offers Copy,
' which builds a new instance by calling Copy on each child, and a typed Equals, which compares
' children one by one and stops at the first difference. The user box list adds finders that
' return copies rather than stored entries, and a search for free box IDs that skips both used IDs
' and a caller-supplied list of bulletin board IDs.
Imports DRADEVIO.bt.psa.v3.PSLibrary.Utility

Namespace Box

    '================================================================================
    ' List of CBoxInfo
    '================================================================================
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.Box")> _
    Public Class CRelayBoxList
        Inherits CollectionBase

#Region " Collection "

        ''' <summary>
        ''' Typed indexer over the inner list; together with Add it lets XmlSerializer treat the
        ''' collection as a list of CBoxInfo. An index outside 0 to Count - 1 throws from the
        ''' underlying list, and DirectCast throws if a non-CBoxInfo entry was stored through the
        ''' untyped IList interface.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return (DirectCast(List(index), CBoxInfo))
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position at which the value was appended, so the first Add on an
        ''' empty list returns 0.
        ''' </summary>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Searches with the ArrayList comparison, which calls Equals(Object) on the entries, and
        ''' returns -1 when the value is absent.
        ''' </summary>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes only the first matching entry; nothing happens if the value is absent.
        ''' </summary>
        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new list by calling Copy on each entry in index order, so the result has the
        ''' same count and order and holds the objects returned by each entry's Copy rather than the
        ''' stored entries.
        ''' </summary>
        Public Function Copy() As CRelayBoxList
            Dim objInfo As New CRelayBoxList
            For i As Integer = 0 To Count - 1
                objInfo.Add(Me.Item(i).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Order-sensitive comparison: lists with the same entries in a different order are
        ''' unequal. Nothing returns False, a differing Count returns False before any element is
        ''' compared, and two empty lists are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRelayBoxList) As Boolean
            Dim src As CRelayBoxList = objInfo

            If src Is Nothing Then
                Return False
            Else
                If src.Count <> Count Then
                    Return False
                Else
                    For iLoop As Integer = 0 To Count - 1
                        ' Calls Equals on the argument's element with this list's element as the
                        ' parameter, so the outcome depends on how CBoxInfo defines Equals.
                        If Not src.Item(iLoop).Equals(Me.Item(iLoop)) Then Return False
                    Next
                End If
            End If

            Return True
        End Function

#End Region  ' Collection

    End Class

    ''' <summary>
    ''' System BOX構成情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.Box")> _
    Public Class CSystemBoxConfiguration

        ''' <summary>
        ''' プライベートメンバ定義
        ''' </summary>
        ''' <remarks></remarks>
        Private myRevival As New CSystemBoxConfigurationSetting
        ''' <summary>
        ''' プライベートメンバ定義
        ''' </summary>
        ''' <remarks></remarks>
        Private myPollingSend As New CSystemBoxConfigurationSetting
        ''' <summary>
        ''' プライベートメンバ定義
        ''' </summary>
        ''' <remarks></remarks>
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting
        ''' <summary>
        ''' プライベートメンバ定義
        ''' </summary>
        ''' <remarks></remarks>
        Private mySecretDocument As New CSystemBoxConfigurationSetting
        ''' <summary>
        ''' プライベートメンバ定義
        ''' </summary>
        ''' <remarks></remarks>
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting

        ''' <summary>
        ''' 復帰文書
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                ' Returns the live setting object, so changes made through it alter this
                ' configuration; use Copy when a separate snapshot is needed.
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property

        ''' <summary>
        ''' ポーリング送信
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property

        ''' <summary>
        ''' 受信確認プリント
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' 親展文書
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' 強制メモリ受信
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' クラスコピー用関数
        ''' </summary>
        ''' <returns>クラスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfiguration
            ' Each setting is copied through its own Copy, so a setting replaced with Nothing
            ' makes this throw; the fields start as new objects, so a fresh configuration copies
            ' without error.
            Dim objInfo As New CSystemBoxConfiguration
            With objInfo
                .Revival = Me.Revival.Copy()
                .PollingSend = Me.PollingSend.Copy()
                .ConfirmationPrint = Me.ConfirmationPrint.Copy()
                .SecretDocument = Me.SecretDocument.Copy()
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' クラス比較用関数
        ''' </summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>True:オブジェクトが一致 False:オブジェクトが不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            ' Compares the five settings in fixed order and returns False at the first mismatch;
            ' the argument and every setting on both sides must be non-Nothing, because members
            ' are read without a check.
            With objInfo
                If Not Me.Revival.Equals(.Revival) Then
                    Return False
                End If
                If Not Me.PollingSend.Equals(.PollingSend) Then
                    Return False
                End If
                If Not Me.ConfirmationPrint.Equals(.ConfirmationPrint) Then
                    Return False
                End If
                If Not Me.SecretDocument.Equals(.SecretDocument) Then
                    Return False
                End If
                If Not Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

    End Class

    ''' <summary>
    ''' System BOX構成設定情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

#Region "Definition"

        ''' <summary>
        ''' プライベートメンバ定義
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String = ""
        ''' <summary>
        ''' プライベートメンバ定義
        ''' </summary>
        ''' <remarks></remarks>
        Private myNumberOfDocument As String = ""
        ''' <summary>
        ''' プライベートメンバ定義
        ''' </summary>
        ''' <remarks></remarks>
        Private myMaxNumberOfDocument As String = ""

#End Region

        ''' <summary>
        ''' Enable:true,Disable:false
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                ' The flag is stored as text rather than Boolean, and Equals compares it as a
                ' case-sensitive string, so differently cased spellings of the same value count as
                ' different.
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' Snapshot(number of documents) information
        ''' </summary>
        ''' <remarks></remarks>
        Public Property NumberOfDocument() As String
            Get
                ' Kept as a string with no parsing or range check here, so nothing ties
                ' NumberOfDocument to MaxNumberOfDocument.
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property
        ''' <summary>
        ''' Snapshot(max number of documents) information
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' クラスコピー用関数
        ''' </summary>
        ''' <returns>クラスのコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfigurationSetting
            ' Strings are immutable, so assigning them is enough for an independent copy; all
            ' three fields start as empty strings, so a fresh setting copies and compares without
            ' Nothing values.
            Dim objInfo As New CSystemBoxConfigurationSetting
            With objInfo
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' クラス比較用関数
        ''' </summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>True:オブジェクトが一致 False:オブジェクトが不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            ' Uses String.Equals, an ordinal case-sensitive comparison, so "5" and "05" differ. A
            ' field set to Nothing on this side throws, while Nothing on the argument's side
            ' yields False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.NumberOfDocument.Equals(.NumberOfDocument) Then
                    Return False
                End If
                If Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

    End Class

    '================================================================================
    ' List of CBoxInfo
    '================================================================================
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

#Region " Collection "

        ''' <summary>
        ''' Same typed access, Add, search and removal behaviour as the matching members of
        ''' CRelayBoxList, serialized as its own XML type.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return (DirectCast(List(index), CBoxInfo))
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copies entries through CBoxInfo.Copy in index order, keeping count and order.
        ''' </summary>
        Public Function Copy() As CUserBoxList
            Dim objInfo As New CUserBoxList
            For i As Integer = 0 To Count - 1
                objInfo.Add(Me.Item(i).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Nothing or a differing Count returns False; otherwise entries are compared position by
        ''' position, so order matters.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            Dim src As CUserBoxList = objInfo

            If src Is Nothing Then
                Return False
            Else
                If src.Count <> Count Then
                    Return False
                Else
                    For iLoop As Integer = 0 To Count - 1
                        If Not src.Item(iLoop).Equals(Me.Item(iLoop)) Then Return False
                    Next
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' Returns up to MaxCount box IDs, as Int64 values in ascending order, chosen from 1 to
        ''' 10000 and absent from both the IDs already in this list and BulletinBoardBoxIDList.
        ''' Example: stored IDs 1, 2 and 4, bulletin IDs containing 3, and MaxCount 2 give 5 and 6.
        ''' </summary>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            Dim list As New ArrayList
            For i As Integer = 0 To Count - 1
                ' Each BoxID goes through Convert.ToInt64, so a value that cannot convert throws
                ' here; storing Int64 matters because ArrayList.Contains uses Object.Equals, which
                ' does not match a boxed Int64 against a boxed Integer or a string.
                list.Add(Convert.ToInt64(Me.Item(i).BoxID))
            Next
            Dim ret As New ArrayList
            For id As Int64 = 1 To 10000
                ' BulletinBoardBoxIDList must be non-Nothing and hold Int64 values for its entries
                ' to be excluded; an Integer or string 3 would not match id 3.
                If Not list.Contains(id) AndAlso Not BulletinBoardBoxIDList.Contains(id) Then
                    ret.Add(id)
                    ' The count is checked only after an Add, so a MaxCount of 0 or less still
                    ' returns one ID when any is free; when every candidate is taken the result is
                    ' shorter, possibly empty.
                    If ret.Count >= MaxCount Then Exit For
                End If
            Next
            Return ret
        End Function
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, an empty string and "0" are treated as no box and return Nothing without
            ' scanning.
            If boxID Is Nothing OrElse boxID.Equals("") OrElse boxID.Equals("0") Then Return Nothing
            For Each info As CBoxInfo In List
                ' String.Equals(Object) is true only for a String with the same characters, so the
                ' match is ordinal and case-sensitive.
                If Not boxID.Equals(info.BoxID) Then Continue For
                ' Returns the Copy of the first match, so the returned object is not the entry
                ' stored in this list.
                Return info.Copy()
            Next
            Return Nothing
        End Function
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' An invalid owner name returns Nothing, while a valid name with no match returns an
            ' empty list, so callers must handle both.
            If ownerUserName Is Nothing OrElse ownerUserName.Equals("") OrElse ownerUserName.Equals("0") Then Return Nothing
            Dim ret As New CUserBoxList
            For Each info As CBoxInfo In List
                ' Matches against the user name in each entry's CreateInf, which must be
                ' non-Nothing for every entry scanned.
                If Not ownerUserName.Equals(info.CreateInf.UserName) Then Continue For
                ret.Add(info.Copy())
            Next
            Return ret
        End Function
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            ' Same guards and return shapes as ItemByOwner, with an exact, case-sensitive match on
            ' TrackID.
            If trackID Is Nothing OrElse trackID.Equals("") OrElse trackID.Equals("0") Then Return Nothing
            Dim ret As New CUserBoxList
            For Each info As CBoxInfo In List
                If Not trackID.Equals(info.TrackID) Then Continue For
                ret.Add(info.Copy())
            Next
            Return ret
        End Function

#End Region  ' Collection

    End Class

End Namespace
