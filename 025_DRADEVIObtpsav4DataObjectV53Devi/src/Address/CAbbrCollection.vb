' Keeps an ordered, typed list of CAbbr entries on top of CollectionBase, with each typed wrapper
' casting to and from the untyped List. Copy builds a new collection from each element's own Copy,
' and Clone returns that result. Equals compares two collections position by position. The
' counting and query methods walk the list in index order and read each entry's edit flag, error
' state, AbbrNo, send mode or certificate data. The send-mode and certificate reads go through
' each entry's nested SendConfiguration.AddressInfo chain, so those objects must be non-null on
' every entry.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports System.Runtime.Serialization
Imports System.Collections

Namespace Address
    ''' <summary>
    ''' Address.CAbbrÇï€éùÇ∑ÇÈÇΩÇﬂÇÃÉRÉåÉNÉVÉáÉìÉNÉâÉXÅB
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.Address")> _
    Public Class CAbbrCollection
        Inherits System.Collections.CollectionBase
        Implements ICopyPastable

        '20061024 table sizeÇêßå¿
        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' ÉRÉìÉXÉgÉâÉNÉ^ÅB
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub


        Default Public Property Item(ByVal index As Integer) As CAbbr
            Get
                ' An index outside 0..Count-1 makes List throw ArgumentOutOfRangeException.
                Dim buf As CAbbr = CType(List(index), CAbbr)
                Return buf
            End Get
            Set(ByVal Value As CAbbr)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CAbbr) As Integer
            ' The returned index is the position of the new item, which is the old Count. The same
            ' entry or an equal one can be added more than once.
            Dim buf As Integer = List.Add(value)
            Return buf
        End Function

        Public Function IndexOf(ByVal value As CAbbr) As Integer
            ' Returns -1 when no stored item matches.
            Dim buf As Integer = List.IndexOf(value)
            Return buf
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAbbr)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAbbr)
            ' Only the first match is removed. CollectionBase throws ArgumentException when the
            ' value is not present.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAbbr) As Boolean
            Dim buf As Boolean = List.Contains(value)
            Return buf
        End Function


        ''' <summary>
        ''' ÉCÉìÉ^ÉtÉFÅ[ÉXÅ@ICopyPastableÇÃÉÅÉ\ÉbÉhÅB
        ''' </summary>
        ''' <returns>ÉRÉsÅ[Ç≥ÇÍÇΩÉCÉìÉXÉ^ÉìÉXÅB</returns>
        ''' <remarks></remarks>
        Function Copy() As CAbbrCollection
            ' The new collection holds what each CAbbr.Copy returns, not the same element
            ' references, so replacing items in the copy leaves this list untouched.
            Dim buf As New CAbbrCollection
            Dim i As Integer
            For i = 0 To Me.Count - 1
                buf.Add(Me.Item(i).Copy())
            Next
            Return buf
        End Function


        ''' <summary>
        ''' ÉCÉìÉ^ÉtÉFÅ[ÉXÅ@IEqualsExÇÃÉÅÉ\ÉbÉhÅB
        ''' Ç∑Ç◊ÇƒÇÃÉÅÉìÉoÇîÒîpé~ÇONÇ∆Ç∑ÇÈÅB
        ''' </summary>
        ''' <returns>YESÇ»ÇÁTrue</returns>
        ''' <remarks></remarks>
        Function Equals(ByVal objInfo As CAbbrCollection) As Boolean
            ' A Nothing argument returns False instead of throwing.
            If objInfo Is Nothing Then Return False
            'îÒîpé~Ç»èÍçáÇÕçÌèúêîÇ‡î‰ärÇ∑ÇÈ
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Order matters: a collection holding [A, B] is not equal to one holding [B, A],
                ' even though both have the same entries and count.
                If objInfo(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' îƒêMê‚ÇÃâ¡ì¸åèêîÇéÊìæÇ∑ÇÈ
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            Dim buf As Integer = 0
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Only Registered entries count. Entries in any other edit state, such as a
                ' modified, appended, deleted or error state, are skipped.
                If Me.Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    buf = buf + 1
                End If
            Next
            Return buf
        End Function

        ''' <summary>
        ''' éwíËÇÃtypeÇÃîƒêMê‚ÇÃâ¡ì¸åèêîÇéÊìæÇ∑ÇÈ
        ''' </summary>
        ''' <param name="CountSendMode"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount(ByVal CountSendMode As String) As Integer
            '20070109 Ç±ÇÃÉÅÉ\ÉbÉhÇ÷ÇÃà¯êîÇ™null/ãÛï∂éöóÒÇÃèÍçáÇÕ0Çï‘Ç∑
            If CountSendMode Is Nothing OrElse "".Equals(CountSendMode) Then Return 0

            ' Nothing or "" has already returned 0. The send-mode test is an exact, case-sensitive
            ' String.Equals. For example, with "Mail" passed, a Registered entry whose SendMode is
            ' "mail" is not counted.
            Dim buf As Integer = 0
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                    'â¡ì¸çœÇ›îƒêMêÊêîÇéÊìæÇ∑ÇÈ       '20070109 typeîªíËï˚ñ@ÇïœçX
                    If CountSendMode.Equals(Me.Item(i).SendConfiguration.AddressInfo.SendMode) Then
                        buf = buf + 1
                    End If
                End If
            Next
            Return buf
        End Function


        ''' <summary>
        ''' ÉGÉâÅ[èÛë‘Ç™Ç†ÇÈçÄñ⁄Ç™Ç†ÇÈÇ©Çï‘Ç∑
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Returns at the first erroring entry. An empty collection gives False.
                If Me.Item(i).IsError Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' ïœçXÉtÉâÉOÇ™OFFÇ▄ÇΩÇÕOnErrorà»äOÇ≈Ç†ÇÈçÄñ⁄Ç™Ç†ÇÈÇ©Çï‘Ç∑
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Returns at the first edited entry. An empty collection gives False.
                If Me.Item(i).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' abbrNoÇÃíTçıÇçsÇ§
        ''' </summary>
        ''' <value>ÉLÅ[</value>
        ''' <returns>ê≥èÌèÅÇÈÇ∆íl,à´ÇØÇÍÇŒNothing</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ItemByAbbrNo(ByVal key As String) As CAbbr
            Get
                Dim i As Integer
                For i = 0 To Me.Count - 1
                    ' The key must be non-null whenever the collection has entries, because Equals
                    ' is called on it. If several entries share an AbbrNo, the lowest index wins.
                    ' No match returns Nothing.
                    If key.Equals(Me.Item(i).AbbrNo) Then
                        Return Me.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' ÉCÉìÉ^ÉtÉFÅ[ÉXÅ@ICopyPastableÇÃÉÅÉ\ÉbÉhÅB
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function VersionKey() As String Implements ICopyPastable.VersionKey
            ' Fixed version string reported through ICopyPastable.
            Return "DataObjectV53"
        End Function

        ''' <summary>
        ''' ÉCÉìÉ^ÉtÉFÅ[ÉXÅ@ICloneÇÃÉÅÉ\ÉbÉhÅB
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Gives the same new collection as Copy, typed as Object.
            Return Copy()
        End Function

        ''' <summary>
        ''' ÉCÉìÉ^ÉtÉFÅ[ÉXÅ@ISerializableÇÃÉÅÉ\ÉbÉhÅB
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ISerializable.GetObjectData
            ' Only records CAbbrCollection as the type to rebuild. This method adds no element
            ' values to info.
            info.SetType(GetType(CAbbrCollection))
        End Sub

        ''' <summary>
        ''' ÉfÅ[É^å¬êîÇï‘ÇµÇ‹Ç∑ÅB
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements ICopyPastable.DataCount
            ' Same value as Count, exposed through ICopyPastable.
            Return Me.Count
        End Function

        ''' <summary>
        ''' smimeì¸Ç¡ÇƒÇÈíÜÇ≈äuî[Ç≥ÇÍÇƒÇ¢ÇÈêîÇï‘Ç∑
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSmimeDataCount() As Integer
            Dim myCount As Integer = 0
            Dim myData As CAbbr
            ' Each entry counts at most once: either a non-empty CertificationData or, failing
            ' that, a non-empty SmimeSetting.CertData. An entry with both still adds 1. EditFlag
            ' is not checked, so entries in every edit state are counted.
            For Each myData In Me.List
                If myData.SendConfiguration.AddressInfo.CertificationData IsNot Nothing AndAlso myData.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                    myCount += 1
                ElseIf myData.SendConfiguration.AddressInfo.SmimeSetting.CertData IsNot Nothing AndAlso myData.SendConfiguration.AddressInfo.SmimeSetting.CertData.Length > 0 Then
                    myCount += 1
                End If
            Next

            Return myCount
        End Function

    End Class

End Namespace
