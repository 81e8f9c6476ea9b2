' Holds the permanent scan settings: content, subject, prefix and suffix setting lists;
' print-in-sending, function, default and scan-to-USB objects; compression and quality strings; an
' OCR mode; searchable PDF languages; and a graphic outline level. The constructor gives every
' object member a fresh instance and every string member its default constant. Copy rebuilds an
' instance from each member's own Copy or string value, and Equals compares the same members in
' the same order, returning False at the first difference. Shared column-name lists back three
' header methods, each paired with a record method that writes fields in the same order: general
' values, subject rows and content rows. Content text is escaped so that tabs and line breaks
' inside it cannot split fields or rows.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common


Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Scan設定を扱うクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="Scan")> _
    Public Class CScan

#Region "変数定数"
        ''' <summary>
        ''' The constructor creates each list, and Copy replaces them; Equals and the CSV methods
        ''' read them without checking for Nothing.
        ''' </summary>
        Private myContentSettingList As CContentSettingCollection
        Private mySubjectSettingList As CSubjectSettingCollection
        Private myPrefixSettingList As CPrefixSettingCollection
        Private mySuffixSettingList As CSuffixSettingCollection
        ''' <summary>
        ''' Source of the LongPaperSend and PrintInFaxSending fields in GetPackageDataRecord.
        ''' </summary>
        Private myPrintInSending As CPrintInSending
        ''' <summary>
        ''' Serialised as the Function element; its RealTwainDefault.PanelLockTimeOut fills the
        ''' TwainPanelLockTimeOut column.
        ''' </summary>
        Private myScanFunction As CScanPermanentFunction
        ''' <summary>
        ''' Its SendDetailMode.Email supplies the subject and content numbers that the subject and
        ''' content records pass to each item's IsDefault.
        ''' </summary>
        Private myScanDefault As CScanDefault
        ''' <summary>
        ''' This and the next two strings are meant to hold one of the public constants with the
        ''' matching name prefix, but the setters accept any value.
        ''' </summary>
        Private myCompressMono As String
        Private myCompressJpeg As String
        Private myCompactPdfQuality As String
        Private myScanToUsb As CScanToUsb

        ' PSWC-ScanSetting-Default api↓
        Private myOcrSetting As String
        ''' <summary>
        ''' Copied and compared through the collection's own Copy and Equals, like the other lists.
        ''' </summary>
        Private mySearchablePdfLanguageList As CSearchablePdfLanguageCollection
        ' PSWC-ScanSetting-Default api↑

        ' PSWC-DeviceSetting-Scan graphic outline api↓
        Private myGraphicOutline As String

        ''' <summary>
        ''' CompressMono values; Mmr is the constructor default.
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"

        ''' <summary>
        ''' CompressJpeg and CompactPdfQuality use the same three spellings, and both default to
        ''' Standard.
        ''' </summary>
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"

        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"

        ''' <summary>
        ''' OcrSetting values; Speed is the default.
        ''' </summary>
        Public Const OcrSetting_Speed As String = "Speed"
        Public Const OcrSetting_Precision As String = "Precision"

        ''' <summary>
        ''' GraphicOutline values; Off is the default.
        ''' </summary>
        Public Const GraphicOutline_Off As String = "Off"
        Public Const GraphicOutline_Low As String = "Low"
        Public Const GraphicOutline_Middle As String = "Middle"
        Public Const GraphicOutline_High As String = "High"
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' ContentSettingListを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ContentSettingList() As CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal Value As CContentSettingCollection)
                myContentSettingList = Value
            End Set
        End Property
        ''' <summary>
        ''' SubjectSettingListを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SubjectSettingList() As CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal Value As CSubjectSettingCollection)
                mySubjectSettingList = Value
            End Set
        End Property
        ''' <summary>
        ''' PrefixSettingListプロパティを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrefixSettingList() As CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get
            Set(ByVal Value As CPrefixSettingCollection)
                myPrefixSettingList = Value
            End Set
        End Property
        ''' <summary>
        ''' SuffixSettingListを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SuffixSettingList() As CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal Value As CSuffixSettingCollection)
                mySuffixSettingList = Value
            End Set
        End Property
        ''' <summary>
        ''' PrintInSendingを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintInSending() As CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal Value As CPrintInSending)
                myPrintInSending = Value
            End Set
        End Property

        ''' <summary>
        ''' ScanFunctionを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As CScanPermanentFunction)
                myScanFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' ScanDefaultを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanDefault() As CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal Value As CScanDefault)
                myScanDefault = Value
            End Set
        End Property

        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal Value As String)
                myCompressMono = Value
            End Set
        End Property

        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get
            Set(ByVal Value As String)
                myCompressJpeg = Value
            End Set
        End Property

        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal Value As String)
                myCompactPdfQuality = Value
            End Set
        End Property

        ''' <summary>
        ''' ScanToUsbを取得・設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanToUsb() As CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal Value As CScanToUsb)
                myScanToUsb = Value
            End Set
        End Property

        ' PSWC-ScanSetting-Default api↓
        Public Property OcrSetting() As String
            Get
                Return myOcrSetting
            End Get
            Set(ByVal Value As String)
                myOcrSetting = Value
            End Set
        End Property
        Public Property SearchablePdfLanguageList() As CSearchablePdfLanguageCollection
            Get
                Return mySearchablePdfLanguageList
            End Get
            Set(ByVal Value As CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = Value
            End Set
        End Property
        ' PSWC-ScanSetting-Default api↑

        ' PSWC-DeviceSetting-Scan graphic outline api↓
        Public Property GraphicOutline() As String
            Get
                Return myGraphicOutline
            End Get
            Set(ByVal value As String)
                myGraphicOutline = value
            End Set
        End Property
        ' PSWC-DeviceSetting-Scan graphic outline api↑

#End Region

#Region "パブリックメソッド(コンストラクタ)"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every member gets a value here, so Copy, Equals and the CSV methods can dereference
            ' members of a fresh instance without Nothing checks.
            myContentSettingList = New CContentSettingCollection()
            mySubjectSettingList = New CSubjectSettingCollection()
            myPrefixSettingList = New CPrefixSettingCollection()
            mySuffixSettingList = New CSuffixSettingCollection()
            myPrintInSending = New CPrintInSending()
            myScanFunction = New CScanPermanentFunction()
            myScanDefault = New CScanDefault()
            ' Mono compression defaults to Mmr, and JPEG compression and compact PDF quality both
            ' default to Standard; these values also seed the general CSV record.
            myCompressMono = CompressMono_Mmr
            myCompressJpeg = CompressJpeg_Standard
            myCompactPdfQuality = CompactPdfQuality_Standard
            myScanToUsb = New CScanToUsb()

            ' PSWC-ScanSetting-Default api↓
            myOcrSetting = OcrSetting_Speed
            mySearchablePdfLanguageList = New CSearchablePdfLanguageCollection()
            ' PSWC-ScanSetting-Default api↑

            ' PSWC-DeviceSetting-Scan graphic outline api↓
            myGraphicOutline = GraphicOutline_Off
        End Sub
#End Region

#Region "パブリックメソッド(その他)"
        ''' <summary>
        ''' スキャン設定クラスの値をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CScan
            ' The new instance's constructor-made members are replaced one by one: object members
            ' through their own Copy, and strings by plain assignment, which is enough because
            ' .NET strings are immutable.
            Dim myObject As New CScan()
            With myObject
                .ContentSettingList = Me.ContentSettingList.Copy()
                .SubjectSettingList = Me.SubjectSettingList.Copy()
                .PrefixSettingList = Me.PrefixSettingList.Copy()
                .SuffixSettingList = Me.SuffixSettingList.Copy()
                .PrintInSending = Me.PrintInSending.Copy()
                .ScanFunction = Me.ScanFunction.Copy()
                .ScanDefault = Me.ScanDefault.Copy()
                .CompressMono = Me.CompressMono
                .CompressJpeg = Me.CompressJpeg
                .CompactPdfQuality = Me.CompactPdfQuality
                ' The copy's ScanToUsb comes from this instance's ScanToUsb.Copy, so its Enable
                ' value is the one the copy's general CSV record will write.
                .ScanToUsb = Me.ScanToUsb.Copy()

                ' PSWC-ScanSetting-Default api↓
                .OcrSetting = Me.OcrSetting
                .SearchablePdfLanguageList = Me.SearchablePdfLanguageList.Copy()
                ' PSWC-ScanSetting-Default api↑

                ' PSWC-DeviceSetting-Scan graphic outline api↓
                .GraphicOutline = Me.GraphicOutline
            End With
            Return myObject
        End Function

        ''' <summary>
        ''' このオブジェクトと指定されたオブジェクトの値を比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>EqualならTrue</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CScan) As Boolean
            ' objInfo must not be Nothing, and neither may any member on this side, because each
            ' line calls Equals on this instance's member. String members use String.Equals, which
            ' is ordinal and case-sensitive, so "low" does not match "Low".
            With objInfo
                If Me.ContentSettingList.Equals(.ContentSettingList) = False Then Return False
                If Me.SubjectSettingList.Equals(.SubjectSettingList) = False Then Return False
                If Me.PrefixSettingList.Equals(.PrefixSettingList) = False Then Return False
                If Me.SuffixSettingList.Equals(.SuffixSettingList) = False Then Return False
                If Me.PrintInSending.Equals(.PrintInSending) = False Then Return False
                If Me.ScanFunction.Equals(.ScanFunction) = False Then Return False
                If Me.ScanDefault.Equals(.ScanDefault) = False Then Return False
                If Me.CompressMono.Equals(.CompressMono) = False Then Return False
                If Me.CompressJpeg.Equals(.CompressJpeg) = False Then Return False
                If Me.CompactPdfQuality.Equals(.CompactPdfQuality) = False Then Return False
                If Me.ScanToUsb.Equals(.ScanToUsb) = False Then Return False

                ' PSWC-ScanSetting-Default api↓
                If Me.OcrSetting.Equals(.OcrSetting) = False Then Return False
                If Me.SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) = False Then Return False
                ' PSWC-ScanSetting-Default api↑

                ' PSWC-DeviceSetting-Scan graphic outline api↓
                If Me.GraphicOutline.Equals(.GraphicOutline) = False Then Return False

                ' Reached only when all fourteen compared members match.
                Return True
            End With
        End Function
#End Region

#Region "パブリック CSV作成用 メソッド"
        ''' <summary>
        ''' Seven column names for the general record, in the order GetPackageDataRecord writes its
        ''' fields.
        ''' </summary>
        Private Shared m_PackageDataName As StringCollection = New StringCollection()
        ''' <summary>
        ''' Three column names matching each row of GetPackageSubjectDataRecord: number, title and
        ''' default marker.
        ''' </summary>
        Private Shared m_PackageDataNameSubject As StringCollection = New StringCollection()
        ''' <summary>
        ''' Three column names matching each row of GetPackageContentDataRecord.
        ''' </summary>
        Private Shared m_PackageDataNameContent As StringCollection = New StringCollection()

        ''' <summary>
        ''' Runs once before the class is first used, so the header methods always see filled lists.
        ''' The prefix, suffix, OCR, PDF language and graphic outline members have no columns here.
        ''' </summary>
        Shared Sub New()
            m_PackageDataName.Add("LongPaperSend")
            m_PackageDataName.Add("PrintInFaxSending")
            m_PackageDataName.Add("TwainPanelLockTimeOut")
            m_PackageDataName.Add("CompressMono")
            m_PackageDataName.Add("CompressJpeg")
            m_PackageDataName.Add("CompactPdfQuality")
            m_PackageDataName.Add("ScanToUsb")

            m_PackageDataNameSubject.Add("SubjectNo")
            m_PackageDataNameSubject.Add("SubjectTitle")
            m_PackageDataNameSubject.Add("DefaultSubject")

            m_PackageDataNameContent.Add("ContentNo")
            m_PackageDataNameContent.Add("Content")
            m_PackageDataNameContent.Add("DefaultContent")

        End Sub

        ''' <summary>
        ''' CSV ヘッダー 出力
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' Joins the names with tabs and leaves no trailing separator, so the seven names
            ' produce six tabs.
            Dim result As StringBuilder = New StringBuilder()
            Dim i As Integer
            For i = 0 To m_PackageDataName.Count - 2
                result.Append(m_PackageDataName(i) + vbTab)
            Next
            result.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return result.ToString
        End Function

        ''' <summary>
        ''' CSV ヘッダー本文 出力
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageContentHeader() As String
            ' Joins the same way, giving "ContentNo<TAB>Content<TAB>DefaultContent".
            Dim result As StringBuilder = New StringBuilder()
            Dim i As Integer
            For i = 0 To m_PackageDataNameContent.Count - 2
                result.Append(m_PackageDataNameContent(i) + vbTab)
            Next
            result.Append(m_PackageDataNameContent(m_PackageDataNameContent.Count - 1))
            Return result.ToString
        End Function

        ''' <summary>
        ''' CSV ヘッダー件名 出力
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageSubjectHeader() As String
            ' Joins the same way, giving "SubjectNo<TAB>SubjectTitle<TAB>DefaultSubject".
            Dim result As StringBuilder = New StringBuilder()
            Dim i As Integer
            For i = 0 To m_PackageDataNameSubject.Count - 2
                result.Append(m_PackageDataNameSubject(i) + vbTab)
            Next
            result.Append(m_PackageDataNameSubject(m_PackageDataNameSubject.Count - 1))
            Return result.ToString
        End Function

        ''' <summary>
        ''' CSV値　出力
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            ' Writes the seven fields in header order, separated by tabs, with no tab after the
            ' last. PrintInSending, ScanFunction.RealTwainDefault and ScanToUsb must not be
            ' Nothing.
            Dim result As StringBuilder = New StringBuilder()
            With Me.PrintInSending
                result.Append(.LongPaperSend & vbTab)
                result.Append(.PrintInFaxSending & vbTab)
            End With
            ' The third column comes from the function object rather than from a member of this
            ' class, which is why its header name differs from any property here.
            result.Append(Me.ScanFunction.RealTwainDefault.PanelLockTimeOut + vbTab)
            result.Append(Me.CompressMono + vbTab)
            result.Append(Me.CompressJpeg + vbTab)
            result.Append(Me.CompactPdfQuality + vbTab)
            result.Append(Me.ScanToUsb.Enable)
            Return result.ToString
        End Function

        ''' <summary>
        ''' 件名 CSV値　出力
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageSubjectDataRecord() As String
            ' Writes one row per subject, each row being number, title and default marker
            ' separated by tabs. Every item except the last goes through the loop and ends with
            ' AppendLine's line break. The last item is handled below without one, so there is no
            ' trailing line break when the last item produces a row.
            Dim result As StringBuilder = New StringBuilder()
            Dim i As Integer
            For i = 0 To Me.SubjectSettingList.Count - 2
                ' A deleted item still produces a row holding its number and two empty fields
                ' ("No<TAB><TAB>").
                If Me.SubjectSettingList.Item(i).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    result.Append(Me.SubjectSettingList.Item(i).SubjectNo + vbTab)
                    result.Append(vbTab)
                    result.AppendLine("")
                Else
                    ' A live item whose title is Nothing or empty produces no row at all; the
                    ' Nothing test comes first, so Length is never read on Nothing.
                    If Not Me.SubjectSettingList.Item(i).SubjectTitle Is Nothing Then
                        If Me.SubjectSettingList.Item(i).SubjectTitle.Length > 0 Then
                            result.Append(Me.SubjectSettingList.Item(i).SubjectNo + vbTab)
                            result.Append(Me.SubjectSettingList.Item(i).SubjectTitle + vbTab)
                            ' The third field is the item's IsDefault result for the subject
                            ' number held in ScanDefault.SendDetailMode.Email.
                            result.AppendLine(CStr(Me.SubjectSettingList.Item(i).IsDefault(Me.ScanDefault.SendDetailMode.Email.SubjectNo)))
                        End If
                    End If
                End If
            Next

            ' The Count > 0 test guards the Count - 1 index, so an empty list gives an empty
            ' string. If the last item is skipped for an empty title, the text ends with the
            ' previous row's line break. Example: three subjects where the third has an empty
            ' title give two rows followed by a line break.
            If Me.SubjectSettingList.Count > 0 Then
                If Me.SubjectSettingList.Item(Me.SubjectSettingList.Count - 1).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    result.Append(Me.SubjectSettingList.Item(Me.SubjectSettingList.Count - 1).SubjectNo + vbTab)
                    result.Append(vbTab)
                    result.Append("")
                Else
                    If Not Me.SubjectSettingList.Item(Me.SubjectSettingList.Count - 1).SubjectTitle Is Nothing Then
                        If Me.SubjectSettingList.Item(Me.SubjectSettingList.Count - 1).SubjectTitle.Length > 0 Then
                            result.Append(Me.SubjectSettingList.Item(Me.SubjectSettingList.Count - 1).SubjectNo + vbTab)
                            result.Append(Me.SubjectSettingList.Item(Me.SubjectSettingList.Count - 1).SubjectTitle + vbTab)
                            result.Append(CStr(Me.SubjectSettingList.Item(Me.SubjectSettingList.Count - 1).IsDefault(Me.ScanDefault.SendDetailMode.Email.SubjectNo)))
                        End If
                    End If
                End If
            End If
            Return result.ToString
        End Function

        ''' <summary>
        ''' 本文データ変換（内部制御文字列　→　外部制御文字列)
        ''' </summary>
        ''' <param name="_Email"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function ConvertEmailContent(ByVal _Email As String) As String
            ' Escapes content so it fits inside one tab-separated field; Nothing or empty input
            ' returns String.Empty.
            Dim Email As String = String.Empty

            If _Email Is Nothing OrElse _Email.Length = 0 Then Return Email

            Email = _Email

            ' \ → \\ に変換
            If InStr(Email, "\") > 0 Then
                ' Backslashes are doubled before any escape is added; doing this later would also
                ' double the backslash of each inserted \t and \n. InStr returns 0 when there is
                ' no backslash, so the guard only skips a Replace that would change nothing.
                Email = Email.Replace("\", "\\")
            End If

            ' タブ → \t に変換
            Email = Email.Replace(vbTab, "\t")
            ' 改行 → \n に変換
            Email = Email.Replace(vbCrLf, "\n")
            ' CRLF was replaced first, so a Windows line break becomes one \n instead of two; the
            ' lone CR and LF replacements then catch any remaining breaks. Example:
            ' "a\b<TAB>c<CR><LF>d<LF>e" becomes "a\\b\tc\nd\ne".
            Email = Email.Replace(vbCr, "\n")
            Email = Email.Replace(vbLf, "\n")
            Return Email

        End Function
        ''' <summary>
        ''' 本文 CSV値　出力
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageContentDataRecord() As String
            ' Follows the same row layout and rules as the subject record, using ContentNo, the
            ' escaped content and the IsDefault result for the content number. Deleted items still
            ' give a number-only row, and live items with Nothing or empty content are skipped.
            Dim result As StringBuilder = New StringBuilder()
            Dim i As Integer
            For i = 0 To Me.ContentSettingList.Count - 2
                If Me.ContentSettingList.Item(i).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    result.Append(Me.ContentSettingList.Item(i).ContentNo + vbTab)
                    result.Append(vbTab)
                    result.AppendLine("")
                Else
                    If Not Me.ContentSettingList.Item(i).Content Is Nothing Then
                        If Me.ContentSettingList.Item(i).Content.Length > 0 Then
                            result.Append(Me.ContentSettingList.Item(i).ContentNo + vbTab)
                            ' Escaping is needed here because a raw tab or line break in the
                            ' content would split the field or the row.
                            result.Append(ConvertEmailContent(Me.ContentSettingList.Item(i).Content) + vbTab)
                            result.AppendLine(CStr(Me.ContentSettingList.Item(i).IsDefault(Me.ScanDefault.SendDetailMode.Email.ContentNo)))
                        End If
                    End If
                End If
            Next

            ' The last item is written without a line break, and an empty list gives an empty
            ' string.
            If Me.ContentSettingList.Count > 0 Then
                If Me.ContentSettingList.Item(Me.ContentSettingList.Count - 1).EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    result.Append(Me.ContentSettingList.Item(Me.ContentSettingList.Count - 1).ContentNo + vbTab)
                    result.Append(vbTab)
                    result.Append("")
                Else
                    If Not Me.ContentSettingList.Item(Me.ContentSettingList.Count - 1).Content Is Nothing Then
                        If Me.ContentSettingList.Item(Me.ContentSettingList.Count - 1).Content.Length > 0 Then
                            result.Append(Me.ContentSettingList.Item(Me.ContentSettingList.Count - 1).ContentNo + vbTab)
                            result.Append(ConvertEmailContent(Me.ContentSettingList.Item(Me.ContentSettingList.Count - 1).Content) + vbTab)
                            result.Append(CStr(Me.ContentSettingList.Item(Me.ContentSettingList.Count - 1).IsDefault(Me.ScanDefault.SendDetailMode.Email.ContentNo)))
                        End If
                    End If
                End If
            End If
            ' A trailing line break can remain only when the last item was skipped.
            Return result.ToString
        End Function
#End Region

    End Class

End Namespace
