' Holds a device's box configuration in XML-serializable form. CSystemBoxConfiguration groups five
' CSystemBoxConfigurationSetting entries, and each setting is a trio of strings. CUserBoxList is a
' typed list of CBoxInfo entries. The two configuration classes build their parts in the
' parameterless constructor, which XmlSerializer also needs, so Copy and Equals call straight into
' each part without null checks. Copy assembles a new object from the parts' own Copy results, and
' Equals walks the parts in a fixed order and stops at the first mismatch. The box list also finds
' free box numbers from 1 to 10000 and looks up boxes by number or by owner, returning Copy
' results rather than the stored entries.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Box

Namespace Box
    ''' <summary>
    ''' Obj[System_BoxConfiguration]
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.Box")> _
    Public Class CSystemBoxConfiguration

#Region "PrivateField"

        ''' <summary>
        ''' Each setting starts as Nothing here, but the constructor replaces all five, so a new
        ''' instance exposes Nothing only if a caller assigns it through a property.
        ''' </summary>
        Private myRevival As CSystemBoxConfigurationSetting = Nothing
        Private myPollingSend As CSystemBoxConfigurationSetting = Nothing
        Private myConfirmationPrint As CSystemBoxConfigurationSetting = Nothing
        Private mySecretDocument As CSystemBoxConfigurationSetting = Nothing
        Private myForceMemoryReceive As CSystemBoxConfigurationSetting = Nothing
#End Region

#Region "Accessor"

        ''' <summary>
        ''' Revival
        ''' </summary>
        Public Property Revival() As CSystemBoxConfigurationSetting
            Get
                Return (myRevival)
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myRevival = Value
            End Set
        End Property

        ''' <summary>
        ''' PollingSend
        ''' </summary>
        Public Property PollingSend() As CSystemBoxConfigurationSetting
            Get
                Return (myPollingSend)
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myPollingSend = Value
            End Set
        End Property

        ''' <summary>
        ''' ConfirmationPrint
        ''' </summary>
        Public Property ConfirmationPrint() As CSystemBoxConfigurationSetting
            Get
                Return (myConfirmationPrint)
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myConfirmationPrint = Value
            End Set
        End Property

        ''' <summary>
        ''' SecretDocument
        ''' </summary>
        Public Property SecretDocument() As CSystemBoxConfigurationSetting
            Get
                Return (mySecretDocument)
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                mySecretDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' ForceMemoryReceive
        ''' </summary>
        Public Property ForceMemoryReceive() As CSystemBoxConfigurationSetting
            Get
                Return (myForceMemoryReceive)
            End Get
            Set(ByVal Value As CSystemBoxConfigurationSetting)
                myForceMemoryReceive = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Constractor(none parameter)
        ''' </summary>
        Public Sub New()
            ' Every setting is created up front so Copy and Equals can dereference them directly;
            ' assigning Nothing to any property afterwards makes both throw
            ' NullReferenceException.
            myRevival = New CSystemBoxConfigurationSetting()
            myPollingSend = New CSystemBoxConfigurationSetting()
            myConfirmationPrint = New CSystemBoxConfigurationSetting()
            mySecretDocument = New CSystemBoxConfigurationSetting()
            myForceMemoryReceive = New CSystemBoxConfigurationSetting()
        End Sub

#End Region

#Region "Copy"
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfiguration
            ' The new object's constructor builds five default settings, and the With block then
            ' replaces them with copies of this object's settings, in the same order Equals
            ' compares them.
            Dim newObj As New CSystemBoxConfiguration()
            With newObj
                .Revival = myRevival.Copy()
                .PollingSend = myPollingSend.Copy()
                .ConfirmationPrint = myConfirmationPrint.Copy()
                .SecretDocument = mySecretDocument.Copy()
                .ForceMemoryReceive = myForceMemoryReceive.Copy()
            End With
            Copy = newObj
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSystemBoxConfiguration) As Boolean

            With objInfo
                ' objInfo must not be Nothing, since With dereferences it on first use. Settings
                ' are compared in field order, and the first unequal one returns False without
                ' checking the rest.
                If (Not (Me.Revival.Equals(.Revival))) Then
                    Return (False)
                End If
                If (Not (Me.PollingSend.Equals(.PollingSend))) Then
                    Return (False)
                End If
                If (Not (Me.ConfirmationPrint.Equals(.ConfirmationPrint))) Then
                    Return (False)
                End If
                If (Not (Me.SecretDocument.Equals(.SecretDocument))) Then
                    Return (False)
                End If
                If (Not (Me.ForceMemoryReceive.Equals(.ForceMemoryReceive))) Then
                    Return (False)
                End If
            End With
            Equals = (True)
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Obj[BoxConfigurationSetting]
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.Box")> _
    Public Class CSystemBoxConfigurationSetting

#Region "PrivateField"

        ''' <summary>
        ''' All three values default to the empty string rather than Nothing, so Copy and Equals
        ''' work on a freshly built setting. Counts are kept as text, not numbers.
        ''' </summary>
        Private myEnable As String = ""
        Private myNumberOfDocument As String = ""
        Private myMaxNumberOfDocument As String = ""
#End Region

#Region "Accessor"

        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return (myEnable)
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' NumberOfDocument
        ''' </summary>
        Public Property NumberOfDocument() As String
            Get
                Return (myNumberOfDocument)
            End Get
            Set(ByVal Value As String)
                myNumberOfDocument = Value
            End Set
        End Property

        ''' <summary>
        ''' MaxNumberOfDocument
        ''' </summary>
        Public Property MaxNumberOfDocument() As String
            Get
                Return (myMaxNumberOfDocument)
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfDocument = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Constractor(none parameter)
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "Copy"
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSystemBoxConfigurationSetting
            ' Strings are immutable, so handing the same references to the new setting leaves no
            ' way for either object to change the other's values.
            Dim newObj As New CSystemBoxConfigurationSetting()
            With newObj
                .Enable = Enable
                .NumberOfDocument = NumberOfDocument
                .MaxNumberOfDocument = MaxNumberOfDocument
            End With
            Copy = newObj
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean

            With objInfo
                ' String.Equals is an ordinal, case-sensitive compare, so numerically equal text
                ' still differs: NumberOfDocument "5" against "05" makes two settings unequal.
                ' objInfo must not be Nothing.
                If (Not (Me.Enable.Equals(.Enable))) Then
                    Return (False)
                End If
                If (Not (Me.NumberOfDocument.Equals(.NumberOfDocument))) Then
                    Return (False)
                End If
                If (Not (Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument))) Then
                    Return (False)
                End If
            End With
            Equals = (True)
        End Function
#End Region

    End Class


    ''' <summary>
    ''' Obj[BoxList]
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

#Region "Accessor"
        ''' <summary>
        ''' Accessor(Index)
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' DirectCast throws InvalidCastException if the stored element isn't a CBoxInfo,
                ' and an index outside 0 to Count-1 makes the underlying list throw
                ' ArgumentOutOfRangeException.
                Item = DirectCast(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                Me.List(index) = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' Add
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Add = Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            IndexOf = Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Contains
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Contains = Me.List.Contains(value)
        End Function
#End Region

#Region "Copy"
        ''' <summary>
        ''' Shallow copy(primitive)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserBoxList
            Dim objNew As CUserBoxList = New CUserBoxList()
            Dim n As Integer
            ' Each element's own Copy is added in order, so positions in the result match this
            ' list.
            For n = 0 To Me.Count - 1 Step 1
                objNew.Add(Me.Item(n).Copy)
            Next n

            Copy = objNew
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Deep Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            Dim i As Integer
            ' A Nothing list is never equal. After the count check, elements are compared pairwise
            ' by index, so the same boxes in a different order compare unequal.
            If objInfo Is Nothing Then
                Return False
            End If
            If Not (objInfo.Count = Me.Count) Then
                Return False
            End If
            For i = 0 To Me.Count - 1 Step 1
                If Not (objInfo.Item(i).Equals(Me.Item(i))) Then
                    Return False
                End If
            Next i
            Equals = True
        End Function
#End Region

        ''' <summary>
        ''' Get Empty BoxID List
        ''' </summary>
        ''' <param name="MaxCount">MaxCount</param>
        ''' <returns>BoxID List</returns>
        ''' <remarks></remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            ' al collects the box numbers already in use, each boxed as Int64. ArrayList.Contains
            ' below uses Object.Equals, and boxing as Int64 lets it match the Long loop counter. A
            ' BoxID that can't convert to Int64 throws here.
            Dim al As New ArrayList
            Dim i As Integer

            Dim emptyBoxId As ArrayList
            'existed Boxes
            For i = 0 To Me.Count - 1
                'BoxID
                al.Add(Convert.ToInt64(Me.Item(i).BoxID))
            Next

            'empty BoxID
            emptyBoxId = New ArrayList()
            Dim l As Long

            'Ver.3.17.1  2012/10/24  No.9892から10000にBOX数の増加した処理に修正(widevine_Ver.2.0)
            For l = 1 To 10000
                ' A number is free only if neither list holds it. BulletinBoardBoxIDList must hold
                ' Long values to match, because a boxed Integer never equals a boxed Long.
                ' Example: used 1, 2, 5, bulletin board 3, MaxCount 2: 1 to 3 are skipped, 4 is
                ' added, 5 is skipped, 6 is added and the count reaches 2, so the result is 4, 6.
                If al.Contains(l) = False AndAlso BulletinBoardBoxIDList.Contains(l) = False Then
                    emptyBoxId.Add(l)
                    ' The count is checked only after an add, so a MaxCount of zero or less still
                    ' returns the first free number. If fewer than MaxCount numbers are free up to
                    ' 10000, all free ones are returned, possibly none.
                    If emptyBoxId.Count >= MaxCount Then
                        Exit For
                    End If
                End If
            Next
            GetEmptyBoxId = emptyBoxId
        End Function

        ''' <summary>
        ''' Item by BoxID(Return only one)
        ''' </summary>
        ''' <param name="boxID"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, the empty string and "0" are all treated as no box and return Nothing
            ' without scanning.
            If boxID Is Nothing Then
                Return Nothing
            End If
            If "".Equals(boxID) Then
                Return Nothing
            End If
            If "0".Equals(boxID) Then
                Return Nothing
            End If

            Dim targetInfo As CBoxInfo = Nothing
            For Each curInfo As CBoxInfo In Me.List
                ' String.Equals on the given text matches only when BoxID is a string with the
                ' same characters. The first match ends the scan, and its Copy is returned in
                ' place of the stored element. If nothing matches, the result is Nothing.
                If boxID.Equals(curInfo.BoxID) Then
                    'Found
                    targetInfo = curInfo.Copy()
                    Exit For
                End If
            Next
            ItemByBoxId = targetInfo
        End Function

        ''' <summary>
        ''' Items by Owner
        ''' </summary>
        ''' <param name="ownerUserName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' An invalid owner name returns Nothing rather than an empty list, so callers must
            ' check for Nothing. A valid name that owns no boxes yields an empty list.
            If ownerUserName Is Nothing Then
                Return Nothing
            End If
            If "".Equals(ownerUserName) Then
                Return Nothing
            End If
            If "0".Equals(ownerUserName) Then
                Return Nothing
            End If

            Dim targetInfo As New CUserBoxList()
            For Each curInfo As CBoxInfo In Me.List
                ' Every entry needs a non-Nothing CreateInf for this test. All matching boxes are
                ' collected in list order, each added as its Copy.
                If ownerUserName.Equals(curInfo.CreateInf.UserName) Then
                    'Found
                    targetInfo.Add(curInfo.Copy())
                End If
            Next
            ItemByOwner = targetInfo
        End Function
    End Class
End Namespace
