' Stores a device's box settings as XML-serializable data objects: a container of five
' per-document-type settings, the settings themselves as plain strings, and a typed list of user
' boxes. Each class offers Copy, which builds a new instance member by member through the members'
' own Copy, and a typed Equals, which compares member by member and stops at the first difference.
' The user box list adds lookups by box ID, owner and track ID that return what each matching
' item's Copy gives back. It also hands out unused box numbers from 1 to 10000, skipping numbers
' taken by listed boxes or by a separate bulletin-board list. Parameterless constructors and
' public read-write properties let the XML serializer create and fill these objects.
Option Strict Off
Option Explicit On 

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Box
Imports DRADEVIO.BT.PSA.PSLibrary


Namespace Box
    ''' <summary>
    ''' システムボックス設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Box")> _
    Public Class CSystemBoxConfiguration

        ''' <summary>
        ''' Each of the five settings starts as a new empty setting, so Copy and Equals on a freshly
        ''' built container find every member set; assigning Nothing through a property removes that
        ''' guarantee.
        ''' </summary>
        Private myRevival As New CSystemBoxConfigurationSetting
        Private myPollingSend As New CSystemBoxConfigurationSetting
        Private myConfirmationPrint As New CSystemBoxConfigurationSetting
        Private mySecretDocument As New CSystemBoxConfigurationSetting
        Private myForceMemoryReceive As New CSystemBoxConfigurationSetting

        ''' <summary>再製文書</summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return myRevival
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property

        ''' <summary>ポーリング送信文書</summary>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return myPollingSend
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property

        ''' <summary>確認印刷文書</summary>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return myConfirmationPrint
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property

        ''' <summary>機密文書</summary>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return mySecretDocument
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property

        ''' <summary>強制メモリ受信文書</summary>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return myForceMemoryReceive
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CSystemBoxConfiguration
            ' The setting Copy below builds a new object, so the copy and the original share no
            ' setting instances and editing one leaves the other unchanged.
            Dim retObj As New CSystemBoxConfiguration
            With retObj
                .Revival = Me.Revival.Copy
                .PollingSend = Me.PollingSend.Copy
                .ConfirmationPrint = Me.ConfirmationPrint.Copy
                .SecretDocument = Me.SecretDocument.Copy
                .ForceMemoryReceive = Me.ForceMemoryReceive.Copy
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' オブジェクト内容同値比較
        ''' </summary>
        ''' <returns>true:値が同じ, false:異なる値が存在する</returns>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean
            ' Compares the five settings in a fixed order and returns False at the first one whose
            ' Equals fails. Both objInfo and this object must have all five settings set, since
            ' each comparison reaches into them.
            With objInfo
                If Me.Revival.Equals(.Revival) = False Then Return False
                If Me.PollingSend.Equals(.PollingSend) = False Then Return False
                If Me.ConfirmationPrint.Equals(.ConfirmationPrint) = False Then Return False
                If Me.SecretDocument.Equals(.SecretDocument) = False Then Return False
                If Me.ForceMemoryReceive.Equals(.ForceMemoryReceive) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    '''   システムボックス毎の設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

        ''' <summary>有効または無効を表します。</summary>
        Private myEnable As String = ""

        ''' <summary>文書数を表します。</summary>
        Private myNumberOfDocument As String = ""

        ''' <summary>最大主章数を表します。</summary>
        Private myMaxNumberOfDocument As String = ""

        ''' <summary>
        '''     有効か無効を表します。
        ''' </summary>
        ''' <value>有効か無効を表します</value>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                ' Values are kept as raw text with no conversion, so "1" and "01" are different
                ' values to Equals.
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        '''     文書数を表します。
        ''' </summary>
        ''' <value>文書数を表します</value>
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        '''     最大主章数を表します。
        ''' </summary>
        ''' <value>最大主章数を表します。</value>
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property


        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CSystemBoxConfigurationSetting
            ' Copies the three strings into a new setting; .NET strings are immutable, so the two
            ' objects can be changed independently afterwards.
            Dim retObj As New CSystemBoxConfigurationSetting
            With retObj
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' オブジェクト内容同値比較
        ''' </summary>
        ''' <returns>true:値が同じ, false:異なる値が存在する</returns>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            ' String.Equals is an ordinal, case-sensitive match, so "ON" and "on", or "5" and
            ' "05", count as different. The fields start as empty strings, but if one on this
            ' object has been set to Nothing the call on it throws, while Nothing on objInfo's
            ' side just gives False.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.NumberOfDocument.Equals(.NumberOfDocument) = False Then Return False
                If Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument) = False Then Return False
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' ユーザーボックスリスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' インデックスアクセス
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>CBoxInfo</value>
        ''' <returns>CBoxInfo</returns>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' Casts the stored object back to CBoxInfo; CollectionBase raises
                ' ArgumentOutOfRangeException for an index outside 0 to Count - 1.
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Addメソッド
        ''' </summary>
        ''' <param name="value">CBoxInfo</param>
        ''' <returns>インデックス</returns>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException; otherwise the returned
            ' index is the previous Count, since the item is appended at the end.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOfメソッド
        ''' </summary>
        ''' <param name="value">CBoxInfo</param>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insertメソッド
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">CBoxInfo</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removeメソッド
        ''' </summary>
        ''' <param name="value">CBoxInfo</param>
        Public Sub Remove(ByVal value As CBoxInfo)
            ' CollectionBase raises ArgumentException when the value is not in the list, so
            ' callers check Contains first or expect the exception.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Containsメソッド
        ''' </summary>
        ''' <param name="value">CBoxInfo</param>
        ''' <returns>Boolean</returns>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return List.Contains(value)

        End Function

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Function Copy() As CUserBoxList
            ' Walks the items in index order and appends each item's Copy, so the new list keeps
            ' the same order and count; an empty list gives an empty list.
            Dim iIdx As Integer
            Dim retObj As New CUserBoxList

            For iIdx = 0 To Me.Count - 1
                retObj.Add(Me.Item(iIdx).Copy)
            Next iIdx

            Return retObj
        End Function

        ''' <summary>
        ''' オブジェクト内容同値比較
        ''' </summary>
        ''' <returns>True:同じオブジェクト, False:異なるオブジェクト</returns>
        Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            ' Nothing or a different Count makes the lists unequal before any item is examined.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim iIdx As Integer
            For iIdx = 0 To Me.Count - 1
                ' Items are paired by position, so the same boxes in a different order compare as
                ' unequal; the Equals called is the one on the argument's item.
                If objInfo.Item(iIdx).Equals(Me.Item(iIdx)) = False Then Return False
            Next iIdx

            Return True
        End Function

        ''' <summary>
        ''' 未使用のボックス番号[]を取得する
        ''' </summary>
        ''' <param name="MaxCount">未使用のボックス番号の数</param>
        ''' <returns>未使用のボックス番号の配列</returns>
        ''' <remarks>掲示板ユーザボックスをチェックしない関数
        '''          取得のとき、掲示板ユーザボックスは一時、考慮しない
        '''          掲示板ユーザボックスが定義されるときに、定義する場所を探す必要がない
        ''' </remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As System.Collections.ArrayList) As System.Collections.ArrayList
            ' First gathers every box number in use, converted to Int64 so the Contains tests
            ' below compare values of the same type.
            Dim boxIds As New System.Collections.ArrayList

            'まず、現在使われている番号
            Dim index As Integer
            For index = 0 To Me.Count - 1
                boxIds.Add(System.Convert.ToInt64(Me.Item(index).BoxID))
            Next

            ' 一時的な番号を確保
            Dim ret As New System.Collections.ArrayList

            Dim boxId As Long
            ' ArrayList.Contains uses Object.Equals, so a boxed Integer 5 in
            ' BulletinBoardBoxIDList would not match the Int64 5 tested here; that list must hold
            ' Long values and must not be Nothing.
            For boxId = 1 To 10000
                If Not boxIds.Contains(CType(boxId, Int64)) AndAlso _
                   Not BulletinBoardBoxIDList.Contains(CType(boxId, Int64)) Then
                    ret.Add(CType(boxId, Int64))

                    ' Example: with IDs 1, 2 and 4 in use, a bulletin list holding 3 and MaxCount
                    ' 2, the result is 5 and 6. The limit is checked only after a number is added,
                    ' so a MaxCount of 0 or less still returns one number, and fewer than MaxCount
                    ' come back when 1 to 10000 runs out.
                    If ret.Count >= MaxCount Then
                        Exit For
                    End If
                End If
            Next

            Return ret
        End Function

        ''' <summary>BoxIDを検索してBoxInfoを取得します</summary>
        ''' <param name="boxID">検索するBoxID</param>
        ''' <returns>BoxIDに対応するBoxInfo（存在しない場合はNothing）</returns>
        Public Function ItemByBoxId( _
         ByVal boxID As String) As CBoxInfo

            ' Nothing, an empty string and "0" all mean no box, and Nothing is returned without
            ' scanning.
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then
                Return Nothing
            End If

            For Each itemWk As Object In Me.List
                Dim boxInfo As CBoxInfo = CType(itemWk, CBoxInfo)

                ' The first match in list order wins, and the loop returns what its Copy gives
                ' back. The test is a text comparison, so "07" will not find a box whose ID is
                ' "7".
                If boxID.Equals(boxInfo.BoxID) Then
                    Return boxInfo.Copy
                End If
            Next

            Return Nothing

        End Function

        ''' <summary>Ownerを検索してBoxInfoのリストを取得します</summary>
        ''' <param name="ownerUserName">検索する所有者名</param>
        ''' <returns>所有者名に対応するBoxInfoのリスト（所有者名が無効な場合はNothing）</returns>
        Public Function ItemByOwner( _
         ByVal ownerUserName As String) As CUserBoxList

            ' An unusable name gives Nothing, while a valid name with no matching boxes gives an
            ' empty list, so callers must handle both results.
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then
                Return Nothing
            End If

            Dim retList As CUserBoxList = New CUserBoxList()

            For Each itemWk As Object In Me.List
                Dim boxInfo As CBoxInfo = CType(itemWk, CBoxInfo)

                ' Matches on the creator's user name held in CreateInf, exactly and
                ' case-sensitively; every box in the list must have CreateInf set for the scan to
                ' get through.
                If ownerUserName.Equals(boxInfo.CreateInf.UserName) Then
                    retList.Add(boxInfo.Copy)
                End If
            Next

            Return retList

        End Function

        ''' <summary>TrackIDを検索してBoxInfoのリストを取得します</summary>
        ''' <param name="trackID">検索するTrackID</param>
        ''' <returns>TrackIDに対応するBoxInfoのリスト（TrackIDが無効な場合はNothing）</returns>
        Public Function ItemByTrackID( _
         ByVal trackID As String) As CUserBoxList

            ' Same rule as the owner lookup: Nothing, empty or "0" gives Nothing, and no match
            ' gives an empty list.
            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then
                Return Nothing
            End If

            Dim retList As CUserBoxList = New CUserBoxList()

            For Each itemWk As Object In Me.List
                Dim boxInfo As CBoxInfo = CType(itemWk, CBoxInfo)

                ' Every box with this track ID is collected in list order, each as the result of
                ' its Copy.
                If trackID.Equals(boxInfo.TrackID) Then
                    retList.Add(boxInfo.Copy)
                End If
            Next

            Return retList

        End Function

    End Class

End Namespace
