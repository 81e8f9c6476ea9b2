Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common


Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' ┤ėą╗
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SubjectInfo")> _
    Public Class CSubjectSetting
        ''' <summary>┤ėą╗▒Ó╬
        ''' <br/>CSubjectSettingCollection.SUBJECT_MAX_NUM(====)</summary>
        Private mySubjectNo As String
        ''' <summary>╚╦╩¶</summary>
        Private myEntry As String
        ''' <summary>┤ėąŅę▒Ņ</summary>
        Private mySubjectTitle As String
        ''' <summary>┬Ó╝ŁéĶuĪėĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</summary>
        Private myEditFlag As CEnumDefine.EEditFlag

        ''' <summary>┤ėą╗▒Ó╬<summary>
        Public Property SubjectNo() As String
            Get
                Return mySubjectNo
            End Get
            Set(ByVal value As String)
                mySubjectNo = value
            End Set
        End Property

        ''' <summary>╚╦╩¶<summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        ''' <summary>┤ėąŅę▒Ņ<summary>
        Public Property SubjectTitle() As String
            Get
                Return mySubjectTitle
            End Get
            Set(ByVal value As String)
                mySubjectTitle = value
            End Set
        End Property

        ''' <summary>┬Ó╝ŁéĶu<summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' ╣╣ū„║»╩²
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' SubjectNo starts empty, so IsDefault returns False until a number is set.
            mySubjectNo = ""
            ' myEntry is a String, so False is stored as the text "False". IsEntry turns it back
            ' into a Boolean with CBool.
            myEntry = False
            mySubjectTitle = ""
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' ┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬ĪŽ±</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSubjectSetting
            ' EditFlag is copied as well, although Equals does not compare it.
            Dim objInfo As New CSubjectSetting
            With objInfo
                .SubjectNo = SubjectNo
                .Entry = Entry
                .SubjectTitle = SubjectTitle
                .EditFlag = EditFlag
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝ü
        ''' </summary>
        ''' <param name="objInfo">▒╚Ž±</param>
        ''' <returns>▒╚╝╝Įß╣¹</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSubjectSetting) As Boolean
            With objInfo
                If Not SubjectNo.Equals(.SubjectNo) Then Return False
                ' IsEntry is compared instead of the raw Entry text, so "True" and "true" count as
                ' equal. EditFlag is not compared, so entries that differ only in edit state are
                ' equal. A Nothing argument throws.
                If Not IsEntry.Equals(.IsEntry) Then Return False
                If Not SubjectTitle.Equals(.SubjectTitle) Then Return False
            End With

            Return True
        End Function


        ''' <summary>
        ''' ─¼╚¤╔threxError╗»╗»║»╩²
        ''' </summary>
        ''' <param name="_DoInit">true:┬Ó╝ŁéĶu╗»╗»ĄĻ▓╗╬¬NotRegistered</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' When _DoInit is False, SubjectNo and EditFlag are kept; only the entry flag and the
            ' title are reset.
            If _DoInit Then
                mySubjectNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If
            myEntry = False
            mySubjectTitle = ""
        End Sub

        ''' <summary>
        ''' ─¼╚¤╔threxError╔Ķ─Ė╝<
        ''' </summary>
        ''' <param name="strDefaultNo">─¼╚¤╔threxnĪėĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</param>
        ''' <returns>true:─¼╚¤╔threxrue</returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Either side being non-numeric gives False. IsNumeric also accepts values CInt cannot
            ' hold, such as "3000000000", and CInt then throws OverflowException.
            If Not IsNumeric(mySubjectNo) Then Return False
            If Not IsNumeric(strDefaultNo) Then Return False

            ' ─¼╚¤╔3ragment ŽŅ┤¸╔ŌéĶuÕŹ
            If CInt(mySubjectNo) = CInt(strDefaultNo) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' @@@[ŽĀÕĪ]
        ''' flag╩Ų╦ŽĖ─ī┌▒Ķ╝ČŲ´╗≥2╚Ī@(b─▀éĆ╗Ę╩╦ŅÕĪėĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä
        ''' </summary>
        ''' <returns>║═3╔ŅÕĪ</returns>
        ''' <remarks></remarks>
        Public Function IsEntryByFlag() As Boolean
            ' This is True only when the flag is Modified, Appended or Registered and the entry is
            ' set. Deleted, NotRegistered and the error flags always give False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    If IsEntry = True Then Return True
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' [EditFlag]Ąźępęncep¼╦▓╗╬¬ęź
        ''' </summary>
        ''' <returns>║═3╬¬Ąź  True:Ąźįg</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited but Registered does not; this is the reverse of
            ' IsEntryByFlag for those two flags.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, _
                      CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' ═µ│Ż(OK/Ū¦OK)flag╩Ų╦▒
        ''' </summary>
        ''' <returns>║═3╦³Ž±〳 True:═µ│Ż Ž╔true:Ū¦OK</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' ┤Čį┌(▓╗▒ŻączName╦Ė▄Ī)flag╩Ų╦▒ť║═3┴╦óČIĪ
        ''' </summary>
        ''' <returns>║═3Įß╣¹ True:┤Čį┌ Ž╔true:▓╗┤Čį┌</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' An entry in an error state counts as existing even when its entry flag is not set.
            Return IsEntryByFlag() Or IsError()
        End Function

        ''' <summary>¼╦▓╗╬¬Ąź<summary>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' CBool needs "True", "False" or a number. Empty or other text in Entry throws
                ' InvalidCastException here and in Equals.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' ─¼╚¤╔threxeamen╗»╗»║» ọńŌéloŅĪecep
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearData()
            ' Only the title is cleared. The number, the entry flag and EditFlag stay as they are.
            SubjectTitle = ""
        End Sub

    End Class

    ''' <summary>
    ''' ┤ėą╗╝»╗Ž
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SubjectInfoList")> _
    Public Class CSubjectSettingCollection
        Inherits CollectionBase

        ''' <summary>
        ''' ▀ĢŲ´
        ''' </summary>
        ''' <param name="index">l─¾▒Ėēo╦Ė▄ĪėĪäĪäĪäĪäĪäĪäĪä</param>
        ''' <value><summary>┤ėą╗ĪĶes╩ž</value>
        ''' <returns>┤ėą╗ĪŲ„╩ž</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSubjectSetting
            Get
                ' The cast never fails on a stored value, because only CSubjectSetting can be
                ' added through the typed members.
                Return CType(List(index), CSubjectSetting)
            End Get
            Set(ByVal Value As CSubjectSetting)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' ępä╗
        ''' </summary>
        ''' <param name="value">Ž§ĪėŽĀÕĪ</param>
        ''' <value>Ž§ĪėŽā»¾▒Ė£(═╗)ĪėĪěĪāĪěĪā</value>
        ''' <returns>ĪėŽĀÕĪŲ„╩§¶(═╗)ĪėĪāĪä</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSubjectSetting) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. The return value is the
            ' new element's index.
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CSubjectSetting) As Integer
            ' IndexOf, Remove and Contains use Object.Equals, which CSubjectSetting does not
            ' override, so they match the same instance only, not an equal copy.
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CSubjectSetting)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CSubjectSetting)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CSubjectSetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' ┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬ĪŽ±</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSubjectSettingCollection
            ' Each element is copied one by one and the order is kept, so the copy compares equal
            ' to the source.
            Dim objInfo As CSubjectSettingCollection = New CSubjectSettingCollection

            For nIndex As Integer = 0 To Count - 1
                objInfo.Add(Item(nIndex).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝
        ''' </summary>
        ''' <param name="objInfo">▒╚╝ĪŽ±</param>
        ''' <returns>▒╚╝ĪŲ„╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSubjectSettingCollection) As Boolean
            ' Order matters: the same entries in a different order are not equal. Elements are
            ' compared with CSubjectSetting.Equals, which ignores EditFlag.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            For nIndex As Integer = 0 To Count - 1
                If Not objInfo.Item(nIndex).Equals(Item(nIndex)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' ═µ│Żflag╩Ų╦▒flag╩ŲocepError)flag╩Ų
        ''' </summary>
        ''' <returns>║═3╦³Ž±〳 True:Ūįė╦³Ž± )flag╩Ų
        ''' <br> CEnumDefine.EEditFlag.OnError</br>
        ''' <br> CEnumDefine.EEditFlag.OnErrorDuplicate</br>
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' An empty collection returns False. The loop stops at the first element in an error
            ' state.
            For Index As Integer = 0 To Count - 1
                If item(Index).IsError Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' ▒╗═Ė┬Ó╝Ę(╝ė3pace║═3┴petąŽąŃĪŲ
        ''' <br> CEnumDefine.EEditFlag.Modified</br>
        ''' <br> CEnumDefine.EEditFlag.Appended</br>
        ''' <br> CEnumDefine.EEditFlag.Deleted</br>
        ''' </summary>
        ''' <returns>║═3Įß╣¹ Ū¦True:─╩╝Ę 
        ''' <br> true:─╩╝Ę</br>
        ''' <br> true:─╩╝Ę</br>
        ''' <br> true:─╩╝Ę</br>
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' An empty collection returns False.
            For Index As Integer = 0 To Count - 1
                If item(Index).IsEdited Then Return True
            Next
            Return False
        End Function
    End Class

    ''' <summary>
    ''' ║Ś║┴╗»╗»║»╩²
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SuffixInfo")> _
    Public Class CSuffixSetting
        ''' <summary>═Čį╩
        ''' <br/>╚Ī═Čį╩įČIÕĪ</summary>
        Private myIndex As String
        ''' <summary>║Ś║║▓
        ''' <ĪĮdĪąĪäĪäĪäĪąĪąĪąĪäĪäĪąĪäĪä/br></summary>
        Private mySuffix As String
        ''' <summary>╦∙ė┴║§ó«³Ž±État</summary>
        Private myEditFlag As CEnumDefine.EEditFlag

        ''' <summary>═Čį╩<summary>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>║Ś║║▓ĪĮdĪąĪäĪäĪąĪąĪąĪäĪäĪąĪäĪä/summary>
        Public Property Suffix() As String
            Get
                Return mySuffix
            End Get
            Set(ByVal value As String)
                mySuffix = value
            End Set
        End Property

        ''' <summary>╦∙ė┴║§ó«³VėĪäĪäĪäĪäĪäĪäĪä<summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' ╣╣ū„║»╩²
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Index starts empty.
            myIndex = ""
            mySuffix = ""
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' ┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬ĪĮß╣¹</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSuffixSetting
            Dim objInfo As New CSuffixSetting
            With objInfo
                .Index = Index
                .Suffix = Suffix
                .EditFlag = EditFlag
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝âĪ
        ''' </summary>
        ''' <param name="objInfo">▒╚ĪŽĖ</param>
        ''' <returns>▒╚p╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSuffixSetting) As Boolean
            ' Only Index and Suffix are compared; EditFlag is ignored. A Nothing argument throws
            ' NullReferenceException.
            With objInfo
                If Not Index.Equals(.Index) Then Return False
                If Not Suffix.Equals(.Suffix) Then Return False
            End With

            Return True
        End Function

        ''' <summary>
        ''' ▒Ę╝ĘąäĪäĪäĪäĪąĪąĪąĪąĪäĪäĪäĪäĪä
        ''' </summary>
        ''' <returns>║═3Įß╣¹ Ū¦true:▒Ę╝Ę false:─╩╝ĘĪäĪäĪäĪäĪäĪäĪä
        ''' <br> true:▒Ę╝Ę</br>
        ''' <br> true:▒Ę╝Ę</br>
        ''' <br> true:▒Ę╝Ę</br>
        ''' </returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited; Registered and NotRegistered do not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, _
                      CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' ═µ│Żusepair║═3╦ķ╩╝ĖŌéĶ
        ''' <br> CEnumDefine.EEditFlag.OnError</br>
        ''' <br> CEnumDefine.EEditFlag.OnErrorDuplicate</br>
        ''' </summary>
        ''' <returns>True:═µ│Ż Ž╔true:Ū¦OKĪėĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
            End Select
            Return False
        End Function

        ''' <summary>
        ''' ─¼╚¤╔threxeamen╗»╗»║» ọńŌéloŅĪecep
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ClearData()
            ' Only the suffix text is cleared. Index and EditFlag are kept.
            Suffix = ""
        End Sub

    End Class

    ''' <summary>
    ''' ║Ś║╝»╗Ž
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SuffixInfoList")> _
    Public Class CSuffixSettingCollection
        Inherits CollectionBase

        ''' <summary>
        ''' ▀ĢŲ´
        ''' </summary>
        ''' <param name="index">l─¾▒éĪėš}╦Ė▄ĪėĪäĪäĪäĪäĪäĪäĪä</param>
        ''' <value>║Ś║ĪŽĀÕĪ«╩Ė£(═╗)</value>
        ''' <returns>║Ś║ĪŲ„╩ž</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSuffixSetting
            Get
                Return CType(List(index), CSuffixSetting)
            End Get
            Set(ByVal Value As CSuffixSetting)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' ępä╗
        ''' </summary>
        ''' <param name="value">ępä╗·°</param>
        ''' <value>·°ĪėŽā»³ę¦(═╗)ĪėĪäĪä</value>
        ''' <returns>·°Īāężep█</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSuffixSetting) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. The return value is the
            ' new element's index.
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' ▒╚·Ż
        ''' </summary>
        ''' <param name="value">f║╝│éĪĪĪĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</param>
        ''' <value>ĪĪĪĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</value>
        ''' <returns>╦ī»m╝│éĪĪĪĪäężep█</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSuffixSetting) As Integer
            ' This matches the same instance only, because CSuffixSetting does not override
            ' Object.Equals.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' ı╬╣
        ''' </summary>
        ''' <param name="index">l─¾▒éĪėāĪĪĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪ</param>
        ''' <param name="value">÷énä╗·°</param>
        ''' <value>Ž§ĪėŽā»³ę¦(═╗)ĪėĪäĪä</value>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSuffixSetting)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' <ČĪ·
        ''' </summary>
        ''' <param name="value">Ž§ĪāężepūĪĪĪ</param>
        ''' <value>Ž§ĪėŽā»³ę¦(═╗)ĪėĪäĪä</value>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSuffixSetting)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' ķó╠Ń▒╚·Ż
        ''' </summary>
        ''' <param name="value">╦ī»m╝│éĪĪĪĪäĪäĪäĪäĪąĪąĪąĪäĪäĪąĪąĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</param>
        ''' <returns>═╗¾╦░mÕĪĪĪäĪäĪäĪäĪäĪäĪäĪäĪąĪąĪäĪäĪä <br> Ū©true:╩ŪĪĪĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</br></returns>
        ''' <value>█ĪĪĪĪäĪąĪąĪąĪąĪąĪąĪąĪąĪąĪąĪąĪąĪąĪąĪäĪä</value>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSuffixSetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' ┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬ĪŽ±</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSuffixSettingCollection
            ' Each element is copied and the order is kept.
            Dim objInfo As CSuffixSettingCollection = New CSuffixSettingCollection

            For nIndex As Integer = 0 To Count - 1
                objInfo.Add(Item(nIndex).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝
        ''' </summary>
        ''' <param name="objInfo">▒╚ĪŽ±</param>
        ''' <returns>▒╚╝p╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSuffixSettingCollection) As Boolean
            ' The comparison goes index by index, so order matters. EditFlag is not part of
            ' element equality.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            For nIndex As Integer = 0 To Count - 1
                If Not objInfo.Item(nIndex).Equals(Item(nIndex)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' UseerrorflagUse·Ś═ÄĪäĪäĪäĪąĪąĪąĪäĪäĪäĪä
        ''' <br> CEnumDefine.EEditFlag.OnError</br>
        ''' <br> CEnumDefine.EEditFlag.OnErrorDuplicate</br>
        ''' </summary>
        ''' <returns>ĪäĪąĪąĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪĮ║═3╦³Ž±〳 True:UseÕ╩╝Ę flagUse·Ś═ÄĪäĪäĪäĪäĪąĪąĪąĪäĪäĪäĪäĪä</returns>
        ''' <remarks>flag_ancep</remarks>
        Public Function IsError() As Boolean
            ' An empty collection returns False.
            For Index As Integer = 0 To Count - 1
                If item(Index).IsError Then Return True
            Next

            Return False
        End Function

        ''' <summary>
        ''' ▒╗═Ė┬Ó╝Ę(╝ė3pace║═3┴petąŽąŃĪŲ
        ''' <br> CEnumDefine.EEditFlag.Modified</br>
        ''' <br> CEnumDefine.EEditFlag.Appended</br>
        ''' <br> CEnumDefine.EEditFlag.Deleted</br>
        ''' </summary>
        ''' <returns>║═3Įß╣¹ Ū¦true:▒Ę╝Ę <br> true:▒Ę╝Ę</br>
        ''' <br> true:▒Ę╝Ę</br>
        ''' <br> true:▒Ę╝Ę</br></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            For Index As Integer = 0 To Count - 1
                If item(Index).IsEdited Then Return True
            Next
            Return False
        End Function
    End Class
End Namespace
