' Holds the box data serialized under the DataObjectV23.Device.Box XML namespace: a five-part
' system box configuration, the setting type that each part uses, and a typed list of CBoxInfo
' user boxes. All three classes follow one pattern. The constructor fills every field so nothing
' starts as Nothing, Copy builds a new instance from each part, and a typed Equals compares part
' by part and stops at the first difference. The list also has lookups that return copies instead
' of the stored items, and a search for box IDs used by neither a user box nor a bulletin board
' box.
Imports System.Xml.Serialization


Namespace Box
    ''' <summary>
    ''' Groups five separate settings of one type. The XmlType attribute sets the XML namespace the
    ''' serializer writes and reads, so changing that string changes the serialized data.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.Box")> _
    Public Class CSystemBoxConfiguration
        Private myRevival As CSystemBoxConfigurationSetting
        Private myPollingSend As CSystemBoxConfigurationSetting
        Private myConfirmationPrint As CSystemBoxConfigurationSetting
        Private mySecretDocument As CSystemBoxConfigurationSetting
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting

        ''' <summary>
        ''' Giving every setting its own instance lets Copy and Equals call members on each property
        ''' without a Nothing check.
        ''' </summary>
        Public Sub New()
            Me.myRevival = New CSystemBoxConfigurationSetting()
            Me.myPollingSend = New CSystemBoxConfigurationSetting()
            Me.myConfirmationPrint = New CSystemBoxConfigurationSetting()
            Me.mySecretDocument = New CSystemBoxConfigurationSetting()
            Me.myForceMemoryReceive = New CSystemBoxConfigurationSetting()
        End Sub

        ''' <summary>
        ''' Each setting comes from its own Copy, which returns a new object, so the result shares
        ''' no setting objects with this instance and later edits on one side do not show on the
        ''' other.
        ''' </summary>
        Public Function Copy() As CSystemBoxConfiguration
            Dim objInfo As New CSystemBoxConfiguration()

            With objInfo
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy()
                .ConfirmationPrint = Me.ConfirmationPrint.Copy()
                .SecretDocument = Me.SecretDocument.Copy()
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares the five settings in a fixed order and returns False at the first one that
        ''' differs. The argument and every setting on both sides must be set, because members are
        ''' read without a check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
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
                End If
            End With
            Return True
        End Function

        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return Me.myRevival
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                Me.myRevival = value
            End Set
        End Property

        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return Me.myPollingSend
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                Me.myPollingSend = value
            End Set
        End Property

        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return Me.myConfirmationPrint
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                Me.myConfirmationPrint = value
            End Set
        End Property

        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return Me.mySecretDocument
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                Me.mySecretDocument = value
            End Set
        End Property

        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return Me.myForceMemoryReceive
            End Get
            Set(ByVal value As CSystemBoxConfigurationSetting)
                Me.myForceMemoryReceive = value
            End Set
        End Property
    End Class

    <XmlType(Namespace:="DataObjectV23.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting
        ''' <summary>
        ''' The three values are kept as text, so copying and comparing work on strings, not
        ''' numbers.
        ''' </summary>
        Private myEnable As String
        Private myNumberOfDocument As String
        Private myMaxNumberOfDocument As String

        ''' <summary>
        ''' Starting from empty strings instead of Nothing lets Equals call String.Equals on a fresh
        ''' instance.
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""
            Me.myNumberOfDocument = ""
            Me.myMaxNumberOfDocument = ""
        End Sub

        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim objInfo As New CSystemBoxConfigurationSetting()

            With objInfo
                ' Strings are immutable, so sharing the references still gives the copy values
                ' that cannot change under it.
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' String.Equals is ordinal and case-sensitive, so "1" and "01" count as different. The
        ''' argument must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.NumberOfDocument.Equals(.NumberOfDocument) Then
                    Return False
                End If
                If Not Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property NumberOfDocument() As String
            Get
                Return Me.myNumberOfDocument
            End Get
            Set(ByVal value As String)
                Me.myNumberOfDocument = value
            End Set
        End Property

        Public Property MaxNumberOfDocument() As String
            Get
                Return Me.myMaxNumberOfDocument
            End Get
            Set(ByVal value As String)
                Me.myMaxNumberOfDocument = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' ユーザーボックスリスト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.Box")> _
    Public Class CUserBoxList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Typed access over CollectionBase's inner list. An index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list from each element's Copy in the same order, so adding or removing
        ''' boxes in the copy leaves this list unchanged.
        ''' </summary>
        Public Function Copy() As CUserBoxList
            Dim objInfo As New CUserBoxList()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Order matters, so the same boxes in a different order compare unequal. Each pair is
        ''' compared by calling Equals on the argument's element.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        '未使用のBOX-IDのリストを取得
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, _
                                       ByVal BulletinBoardBoxIDList As ArrayList) As System.Collections.ArrayList

            ' Existing IDs are converted to Int64 because ArrayList.Contains compares boxed values
            ' with Equals, and the boxed Int64 loop value never equals a boxed Integer or a
            ' string. For the same reason, BulletinBoardBoxIDList must hold Int64 values, and it
            ' must not be Nothing.
            Dim curBoxIdList As New ArrayList()

            For i As Integer = 0 To Me.Count - 1
                curBoxIdList.Add(Convert.ToInt64(Me(i).BoxID))
            Next

            Dim result As New ArrayList()
            Dim boxId As Int64
            ' Scans 1 to 10000 in ascending order, so the lowest free IDs come first. For example,
            ' with user boxes 1, 2 and 4, bulletin board box 3 and MaxCount 2, the result is 5 and
            ' 6.
            For boxId = 1 To 10000
                ' AndAlso skips the bulletin board lookup for IDs already taken by a user box.
                ' Both Contains calls are linear searches, so the scan can cost 10000 times the
                ' size of the lists.
                If (curBoxIdList.Contains(boxId) = False) AndAlso (BulletinBoardBoxIDList.Contains(boxId) = False) Then
                    result.Add(boxId)
                    ' The limit is checked only after an add, so a MaxCount of 0 or less still
                    ' returns one ID. Fewer than MaxCount come back when the range runs out.
                    If (result.Count >= MaxCount) Then Exit For
                End If
            Next

            Return result

        End Function

        'BoxID条件でアイテムを検索します
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo

            ' Nothing and the empty string are handled like "0". Callers get Nothing both for
            ' these inputs and when no box matches below.
            If (boxID Is Nothing) OrElse ("".Equals(boxID)) OrElse ("0".Equals(boxID)) Then
                '0扱いはセンターボックスということでnull返却
                Return Nothing
            End If

            For Each item As CBoxInfo In Me.List
                ' boxID.Equals is String.Equals(Object), so a match needs item.BoxID to be the
                ' same text: "05" does not find a box whose ID is "5". The first match in list
                ' order wins.
                If (boxID.Equals(item.BoxID)) Then
                    ' A copy is returned so that changes made by the caller do not reach the
                    ' stored item.
                    Return item.Copy
                End If
            Next

            Return Nothing
        End Function

        'オーナー条件でアイテムを検索します
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList

            ' These inputs return Nothing, while a search with no match returns an empty list, so
            ' callers must handle both results.
            If (ownerUserName Is Nothing) OrElse ("".Equals(ownerUserName)) OrElse ("0".Equals(ownerUserName)) Then
                '0扱いはセンターボックスということでnull返却
                Return Nothing
            End If

            Dim retBoxList As New CUserBoxList
            For Each item As CBoxInfo In Me.List
                ' Matches the exact, case-sensitive user name in each item's CreateInf. The result
                ' holds copies in list order.
                If (ownerUserName.Equals(item.CreateInf.UserName)) Then
                    retBoxList.Add(item.Copy)
                End If
            Next
            Return retBoxList
        End Function
    End Class
End Namespace
