' Holds the abbreviated-dial address entries of type CAbbr as a typed list over CollectionBase,
' and lets them be copied, compared, counted and found by number. Copy builds a new collection
' from each entry's own Copy and carries ItemFailedCount across, and Clone goes through Copy for
' the ICopyPastable contract. The counting and status methods read each entry's EditFlag or its
' send configuration, so they reflect whatever state the entries were last given. The list and
' ItemFailedCount are the only state the methods share.
Imports System.Xml.Serialization

Namespace Address
    <Serializable()> _
    <XmlType(Namespace:="DataObjectV611.Device.Address")> _
    Public Class CAbbrCollection
        Inherits CollectionBase
        Implements v2.DataObject.ICopyPastable


        ''' <summary>
        ''' Upper bound on the number of entries; Add and Insert in this class do not check it.
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        Public Sub New()
            MyBase.New()

        End Sub
        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                ' Casts the stored object back to CAbbr; an index outside 0 to Count-1 throws from
                ' the underlying list.
                Return CType(Me.List(index), CAbbr)
            End Get
            Set(ByVal value As CAbbr)
                Me.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CAbbr) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CAbbr) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAbbr)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAbbr) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new collection filled with each entry's Copy, in the same order.
        ''' ItemFailedCount is the only collection-level field, and it is copied as well.
        ''' </summary>
        Public Function Copy() As CAbbrCollection
            Dim objInfo As New CAbbrCollection
            Dim i As Integer
            For i = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy)
            Next
            objInfo.ItemFailedCount = Me.myItemFailedCount
            Return objInfo
        End Function

        ''' <summary>
        ''' Order-sensitive: entry i is compared only with entry i of the other collection, so the
        ''' same entries in a different order are unequal. ItemFailedCount is not compared, and two
        ''' empty collections are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            Dim i As Integer

            For i = 0 To Me.Count - 1
                If (Not objInfo.Item(i).Equals(Me.Item(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Counts only entries whose EditFlag is Registered, so Appended or Modified entries are
        ''' left out. Example: flags Registered, Appended, Registered give 2.
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim intCount As Integer = 0
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If (Me.Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered) Then
                    intCount += 1
                End If
            Next
            Return intCount
        End Function

        ''' <summary>
        ''' A Nothing or empty mode returns 0 before any scan. Otherwise an entry counts when it is
        ''' Registered and its SendMode matches exactly, using a case-sensitive ordinal string
        ''' compare.
        ''' </summary>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            If (CountSendMode Is Nothing OrElse "".Equals(CountSendMode)) Then
                Return 0
            End If
            Dim intCount As Integer = 0
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If ((Me.Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered) AndAlso (CountSendMode.Equals(Me.Item(i).SendConfiguration.AddressInfo.SendMode))) Then
                    intCount += 1
                End If
            Next
            Return intCount
        End Function

        ''' <summary>
        ''' Returns True at the first entry that reports an error; an empty collection gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If (Me.Item(i).IsError()) Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If (Me.Item(i).IsEdited()) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Linear search that returns the first entry whose AbbrNo equals key, or Nothing if there
        ''' is none; key must not be Nothing because its Equals is called.
        ''' </summary>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    If (key.Equals(Me.Item(i).AbbrNo)) Then
                        Return (Me.Item(i))
                    End If
                Next
                Return Nothing
            End Get
        End Property


        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            Return "DataObjectV611"
        End Function

        ''' <summary>
        ''' Returns the same copy as Copy, typed as Object.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Copy()
        End Function

        ''' <summary>
        ''' Records only the type on the SerializationInfo; no member values are added here.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements v2.DataObject.ICopyPastable.GetObjectData
            info.SetType(GetType(CAbbrCollection))
        End Sub

        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            Return Me.Count
        End Function


        '2014.08.04 Add Start For No.342 @20140804
        ''' <summary>
        ''' カウント（アドレス）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSmimeDataCount() As Integer
            Dim RtnVal As Integer = 0

            ' Each entry counts at most once: the ElseIf reads SmimeSetting.CertData only when
            ' CertificationData is Nothing or empty. Example: one entry with both, one with only
            ' CertData and one with neither give 2.
            For Each objInfo As CAbbr In Me.List
                If objInfo.SendConfiguration.AddressInfo.CertificationData IsNot Nothing AndAlso
                    objInfo.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                    'XMLファイルが大きいためAPI連携時に戻ってくる可能性が有る項目
                    RtnVal = RtnVal + 1
                ElseIf objInfo.SendConfiguration.AddressInfo.SmimeSetting.CertData IsNot Nothing AndAlso
                        objInfo.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                    'Bin用
                    RtnVal = RtnVal + 1
                End If
            Next

            Return RtnVal
        End Function
        '2014.08.04 Add End For No.342 @20140804


        Private myItemFailedCount As Integer = 0
        ''' <summary>
        ''' Carried over by Copy but ignored by Equals; in this class only the setter and Copy
        ''' change it.
        ''' </summary>
        Property ItemFailedCount() As Integer
            Get
                Return Me.myItemFailedCount
            End Get
            Set(ByVal value As Integer)
                Me.myItemFailedCount = value
            End Set
        End Property

    End Class

End Namespace
