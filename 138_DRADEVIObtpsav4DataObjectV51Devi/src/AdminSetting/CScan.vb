' Holds one persisted block of scan administration settings as a tree of plain objects that
' XmlSerializer can read and write. It also holds the scanner read-area settings that sit beside
' it. Every field starts with a default at construction: a new Parameter object for the nested
' settings, or one of the class's string constants for the choice settings. A document without
' some elements still gives a fully populated object. Both classes offer Copy, which builds a new
' instance member by member, and Equals, which walks the same members in the same order and stops
' at the first difference. Any member added to a class has to be wired into its property, Copy and
' Equals together, or copies and comparisons will silently ignore it.
Imports System.Xml.Serialization

Namespace AdminSetting
    Namespace Permanent

        ''' <summary>
        ''' Scan情報クラス
        ''' </summary>
        ''' <remarks></remarks>
        <XmlType(TypeName:="Scan")> _
        Public Class CScan
            ''' <summary>
            ''' Appリスト情報
            ''' </summary>
            ''' <remarks></remarks>
            Private myContentSettingList As New Parameter.CContentSettingCollection

            ''' <summary>
            ''' 件名情報
            ''' </summary>
            ''' <remarks></remarks>
            Private mySubjectSettingList As New Parameter.CSubjectSettingCollection

            ''' <summary>
            ''' 件名（先頭）情報
            ''' </summary>
            ''' <remarks></remarks>
            Private myPrefixSettingList As New Parameter.CPrefixSettingCollection

            ''' <summary>
            ''' 件名（末尾）情報
            ''' </summary>
            ''' <remarks></remarks>
            Private mySuffixSettingList As New Parameter.CSuffixSettingCollection

            ''' <summary>
            ''' プリント送出
            ''' </summary>
            ''' <remarks></remarks>
            Private myPrintInSending As New Parameter.CPrintInSending

            ''' <summary>
            ''' Scan機能設定
            ''' </summary>
            ''' <remarks></remarks>
            Private myScanFunction As New Parameter.CScanPermanentFunction

            ''' <summary>
            ''' Scanデフォルト設定
            ''' </summary>
            ''' <remarks></remarks>
            Private myScanDefault As New Parameter.CScanDefault

            ''' <summary>
            ''' Mono圧縮
            ''' </summary>
            ''' <remarks></remarks>
            Private myCompressMono As String = CompressMono_Mmr


            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const CompressMono_Mmr As String = "Mmr"

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const CompressMono_Mh As String = "Mh"

            ''' <summary>
            ''' Jpeg圧縮
            ''' </summary>
            ''' <remarks></remarks>
            Private myCompressJpeg As String = CompressJpeg_Standard

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const CompressJpeg_Low As String = "Low"

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const CompressJpeg_Standard As String = "Standard"

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const CompressJpeg_High As String = "High"

            ''' <summary>
            ''' CompactPDF
            ''' </summary>
            ''' <remarks></remarks>
            Private myCompactPdfQuality As String = CompactPdfQuality_Standard

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const CompactPdfQuality_Low As String = "Low"

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const CompactPdfQuality_Standard As String = "Standard"

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const CompactPdfQuality_High As String = "High"

            ''' <summary>
            ''' Scan to USB
            ''' </summary>
            ''' <remarks></remarks>
            Private myScanToUsb As New Parameter.CScanToUsb

            ''' <summary>
            ''' Ocr Setting
            ''' </summary>
            ''' <remarks></remarks>
            Private myOcrSetting As String = OcrSetting_Speed

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const OcrSetting_Speed As String = "Speed"

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const OcrSetting_Precision As String = "Precision"

            ''' <summary>
            ''' SearchablePdfLanguageList
            ''' </summary>
            ''' <remarks></remarks>
            Private mySearchablePdfLanguageList As New Parameter.CSearchablePdfLanguageCollection

            ''' <summary>
            ''' GraphicOutline
            ''' </summary>
            ''' <remarks></remarks>
            Private myGraphicOutline As String = GraphicOutline_Off

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const GraphicOutline_Off As String = "Off"

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const GraphicOutline_Low As String = "Low"

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const GraphicOutline_Middle As String = "Middle"

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const GraphicOutline_High As String = "High"

            ''' <summary>
            ''' Pdf_A
            ''' </summary>
            ''' <remarks></remarks>
            Private myPdf_A As String = Pdf_A_1a

            '24.15 Shortcut to Pdf/A Setting START
            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const Pdf_A_1a As String = "Pdf_A_1a"

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const Pdf_A_1b As String = "Pdf_A_1b"

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const Pdf_A_Off As String = "Off"
            '24.15 Shortcut to Pdf/A Setting END

            ''' <summary>
            ''' LinearizedPdf
            ''' </summary>
            ''' <remarks></remarks>
            Private myLinearizedPdf As String = LinearizedPdf_On

            '24.20 Shortcut to  LinearizedPdf Setting START
            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const LinearizedPdf_On As String = "On"

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Const LinearizedPdf_Off As String = "Off"
            '24.20 Shortcut to  LinearizedPdf Setting END

            ''' <summary>
            ''' ScanFileNameSetting
            ''' </summary>
            ''' <remarks></remarks>
            Private myScanFileNameSetting As New Parameter.CScanFileNameSetting

            ''' <summary>
            ''' SearchablePdfFileNameCreate
            ''' </summary>
            ''' <remarks></remarks>
            Private mySearchablePdfFileNameCreate As New Parameter.CSearchablePdfFileNameCreate

            ''' <summary>
            ''' Like the other object-valued fields, this one is created when the instance is built.
            ''' A CScan made by New, or deserialized from XML that lacks a Preview element, still
            ''' holds a non-Nothing Preview for Copy and Equals to call into.
            ''' </summary>
            Private myPreview As New Parameter.CPreview

            ''' <summary>
            ''' 
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Appリスト情報
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property ContentSettingList() As Parameter.CContentSettingCollection
                Get
                    ' The getter hands out the stored collection itself, not a copy. Changes made
                    ' through the returned object change this instance's settings. Use Copy when
                    ' an independent snapshot is needed.
                    Return Me.myContentSettingList
                End Get
                Set(ByVal Value As Parameter.CContentSettingCollection)
                    ' The setter stores whatever it is given, including Nothing, without checking.
                    ' Copy and Equals later call methods on this member, so a Nothing stored here
                    ' makes them throw.
                    myContentSettingList = Value
                End Set
            End Property

            ''' <summary>
            ''' 件名情報
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property SubjectSettingList() As Parameter.CSubjectSettingCollection
                Get
                    Return Me.mySubjectSettingList
                End Get
                Set(ByVal Value As Parameter.CSubjectSettingCollection)
                    mySubjectSettingList = Value
                End Set
            End Property

            ''' <summary>
            ''' 件名（先頭）情報
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property PrefixSettingList() As Parameter.CPrefixSettingCollection
                Get
                    Return Me.myPrefixSettingList
                End Get
                Set(ByVal Value As Parameter.CPrefixSettingCollection)
                    myPrefixSettingList = Value
                End Set
            End Property

            ''' <summary>
            ''' 件名（末尾）情報
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property SuffixSettingList() As Parameter.CSuffixSettingCollection
                Get
                    Return Me.mySuffixSettingList
                End Get
                Set(ByVal Value As Parameter.CSuffixSettingCollection)
                    mySuffixSettingList = Value
                End Set
            End Property

            ''' <summary>
            ''' プリント送出
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property PrintInSending() As Parameter.CPrintInSending
                Get
                    Return Me.myPrintInSending
                End Get
                Set(ByVal Value As Parameter.CPrintInSending)
                    myPrintInSending = Value
                End Set
            End Property

            ''' <summary>
            ''' Scan機能設定
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            <XmlElement(ElementName:="Function")> _
            Public Property ScanFunction() As Parameter.CScanPermanentFunction
                Get
                    ' XmlElement on this property writes it under the name Function instead of
                    ' ScanFunction. XmlSerializer does not match an element named ScanFunction to
                    ' it, so this property would keep its constructor default.
                    Return Me.myScanFunction
                End Get
                Set(ByVal Value As Parameter.CScanPermanentFunction)
                    myScanFunction = Value
                End Set
            End Property

            ''' <summary>
            ''' Scanデフォルト設定
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property ScanDefault() As Parameter.CScanDefault
                Get
                    Return Me.myScanDefault
                End Get
                Set(ByVal Value As Parameter.CScanDefault)
                    myScanDefault = Value
                End Set
            End Property

            ''' <summary>
            ''' Mono圧縮
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property CompressMono() As String
                Get
                    ' Any string is accepted here. Mmr and Mh are the constants the class defines,
                    ' but nothing restricts the value to them. Equals compares the raw text, so a
                    ' stored "mmr" is not equal to "Mmr".
                    Return Me.myCompressMono
                End Get
                Set(ByVal Value As String)
                    myCompressMono = Value
                End Set
            End Property

            ''' <summary>
            ''' Jpeg圧縮
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property CompressJpeg() As String
                Get
                    ' Same pattern as CompressMono: Low, Standard and High are the defined
                    ' constants, and Standard is the field's starting value. The setter performs
                    ' no validation.
                    Return Me.myCompressJpeg
                End Get
                Set(ByVal Value As String)
                    myCompressJpeg = Value
                End Set
            End Property

            ''' <summary>
            ''' CompactPDF
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property CompactPdfQuality() As String
                Get
                    ' Defaults to Standard through the field initializer. A value read from XML
                    ' replaces it only when the element is present in the document.
                    Return Me.myCompactPdfQuality
                End Get
                Set(ByVal Value As String)
                    myCompactPdfQuality = Value
                End Set
            End Property

            ''' <summary>
            ''' Scan to USB
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property ScanToUsb() As Parameter.CScanToUsb
                Get
                    Return Me.myScanToUsb
                End Get
                Set(ByVal Value As Parameter.CScanToUsb)
                    myScanToUsb = Value
                End Set
            End Property

            ''' <summary>
            ''' Ocr Setting
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property OcrSetting() As String
                Get
                    ' Defaults to Speed; Precision is the other defined constant. The value is
                    ' stored and compared as plain text.
                    Return Me.myOcrSetting
                End Get
                Set(ByVal Value As String)
                    myOcrSetting = Value
                End Set
            End Property

            ''' <summary>
            ''' SearchablePdfLanguageList
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property SearchablePdfLanguageList() As Parameter.CSearchablePdfLanguageCollection
                Get
                    Return Me.mySearchablePdfLanguageList
                End Get
                Set(ByVal Value As Parameter.CSearchablePdfLanguageCollection)
                    mySearchablePdfLanguageList = Value
                End Set
            End Property

            ''' <summary>
            ''' LinearizedPdf
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property LinearizedPdf() As String
                Get
                    ' This property and IsLinearizedPdf read and write the same field. A value set
                    ' through either one is seen by the other, and only this string form reaches
                    ' the XML.
                    Return Me.myLinearizedPdf
                End Get
                Set(ByVal Value As String)
                    myLinearizedPdf = Value
                End Set
            End Property

            ''' <summary>
            ''' Pdf_A
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Pdf_A() As String
                Get
                    ' Starts as Pdf_A_1a. Pdf_A_1b and the text Off are the other defined
                    ' constants, and the property itself accepts any string.
                    Return Me.myPdf_A
                End Get
                Set(ByVal Value As String)
                    myPdf_A = Value
                End Set
            End Property

            ''' <summary>
            ''' GraphicOutline
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property GraphicOutline() As String
                Get
                    ' Starts as Off. Low, Middle and High are the other defined constants, and no
                    ' check keeps the value within that set.
                    Return Me.myGraphicOutline
                End Get
                Set(ByVal Value As String)
                    myGraphicOutline = Value
                End Set
            End Property

            ''' <summary>
            ''' ScanFileNameSetting
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property ScanFileNameSetting() As Parameter.CScanFileNameSetting
                Get
                    Return Me.myScanFileNameSetting
                End Get
                Set(ByVal Value As Parameter.CScanFileNameSetting)
                    myScanFileNameSetting = Value
                End Set
            End Property

            ''' <summary>
            ''' SearchablePdfFileNameCreate
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property SearchablePdfFileNameCreate() As Parameter.CSearchablePdfFileNameCreate
                Get
                    Return Me.mySearchablePdfFileNameCreate
                End Get
                Set(ByVal Value As Parameter.CSearchablePdfFileNameCreate)
                    mySearchablePdfFileNameCreate = Value
                End Set
            End Property

            ''' <summary>
            ''' Preview
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Preview() As Parameter.CPreview
                Get
                    Return Me.myPreview
                End Get
                Set(ByVal Value As Parameter.CPreview)
                    myPreview = Value
                End Set
            End Property

            ''' <summary>
            ''' インスタンスのコピーを行う
            ''' </summary>
            ''' <returns>コピー先のインスタンス</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CScan
                ' The new instance is built with its own defaults, and then every field is
                ' overwritten below. A member missing from this list would quietly fall back to
                ' its constructor default in the copy.
                Dim item As New CScan
                With item
                    ' Each nested settings object is assigned the result of its own Copy instead
                    ' of this instance's reference. How deep that goes is decided by the Copy
                    ' method of each Parameter type.
                    .ContentSettingList = Me.ContentSettingList.Copy()
                    .SubjectSettingList = Me.SubjectSettingList.Copy()
                    .PrefixSettingList = Me.PrefixSettingList.Copy()
                    .SuffixSettingList = Me.SuffixSettingList.Copy()
                    .PrintInSending = Me.PrintInSending.Copy()
                    .ScanFunction = Me.ScanFunction.Copy()
                    .ScanDefault = Me.ScanDefault.Copy()
                    ' Strings are assigned directly. .NET strings are immutable, so the copy and
                    ' the source holding the same string object cannot affect each other.
                    .CompressMono = Me.CompressMono
                    .CompressJpeg = Me.CompressJpeg
                    .CompactPdfQuality = Me.CompactPdfQuality
                    .ScanToUsb = Me.ScanToUsb.Copy()
                    .Pdf_A = Me.Pdf_A
                    .LinearizedPdf = Me.LinearizedPdf
                    .OcrSetting = Me.OcrSetting
                    ' Unlike the other nested members, the value returned by this collection's
                    ' Copy is converted with CType to the collection type that the property
                    ' requires before it is assigned.
                    .SearchablePdfLanguageList = CType(Me.SearchablePdfLanguageList.Copy, Parameter.CSearchablePdfLanguageCollection)
                    .GraphicOutline = Me.GraphicOutline
                    .ScanFileNameSetting = Me.ScanFileNameSetting.Copy()
                    .SearchablePdfFileNameCreate = Me.SearchablePdfFileNameCreate.Copy()
                    ' Preview is the last member copied. IsLinearizedPdf needs no line of its own,
                    ' because it is only a view over LinearizedPdf, which is copied above.
                    .Preview = Me.Preview.Copy()
                End With

                ' The returned instance's nested members come from their own Copy methods, while
                ' its string members share the same immutable text as this instance.
                Return item
            End Function

            ''' <summary>
            ''' インスタンス同士が等しいかを判定する
            ''' </summary>
            ''' <param name="objInfo">比較するインスタンス</param>
            ''' <returns>True:同一,False:相違</returns>
            ''' <remarks></remarks>
            Public Function Equals(ByVal objInfo As CScan) As Boolean
                ' objInfo must not be Nothing. The first member access through the With block
                ' would throw a NullReferenceException before any comparison is made.
                Dim item As CScan = objInfo
                With item
                    ' Members are compared in a fixed order, and the method returns False at the
                    ' first mismatch. For the nested objects, what counts as equal is decided by
                    ' each Parameter type's own Equals.
                    If Not Me.ContentSettingList.Equals(.ContentSettingList) Then
                        Return False
                    End If
                    If Not Me.SubjectSettingList.Equals(.SubjectSettingList) Then
                        Return False
                    End If
                    If Not Me.PrefixSettingList.Equals(.PrefixSettingList) Then
                        Return False
                    End If
                    If Not Me.SuffixSettingList.Equals(.SuffixSettingList) Then
                        Return False
                    End If
                    If Not Me.PrintInSending.Equals(.PrintInSending) Then
                        Return False
                    End If
                    If Not Me.ScanFunction.Equals(.ScanFunction) Then
                        Return False
                    End If
                    If Not Me.ScanDefault.Equals(.ScanDefault) Then
                        Return False
                    End If

                    ' String.Equals on an instance is an ordinal, case-sensitive comparison. "Mh"
                    ' against "Mh" passes, while "Mh" against "MH" fails. If this instance's
                    ' string is Nothing the call throws, whereas Nothing on the other side only
                    ' gives False.
                    If Not Me.CompressMono.Equals(.CompressMono) Then
                        Return False
                    End If

                    If Not Me.CompressJpeg.Equals(.CompressJpeg) Then
                        Return False
                    End If
                    If Not Me.CompactPdfQuality.Equals(.CompactPdfQuality) Then
                        Return False
                    End If
                    If Not Me.ScanToUsb.Equals(.ScanToUsb) Then
                        Return False
                    End If

                    ' Pdf_A is compared as raw text. "Off" and "Pdf_A_1b" differ even though both
                    ' are legal constants, and a value outside the constant set is compared the
                    ' same way.
                    If Not Me.Pdf_A.Equals(.Pdf_A) Then
                        Return False
                    End If

                    ' This compares the stored text, not the boolean view. One side holding "" and
                    ' the other "On" counts as a difference, even though IsLinearizedPdf reports
                    ' True for both. Reading IsLinearizedPdf on the "" side first rewrites it to
                    ' "On", after which the two compare equal.
                    If Not Me.LinearizedPdf.Equals(.LinearizedPdf) Then
                        Return False
                    End If

                    If Not Me.OcrSetting.Equals(.OcrSetting) Then
                        Return False
                    End If

                    ' The language list is compared through the collection's own Equals. Whether
                    ' the order of languages matters is decided by that type.
                    If Not Me.SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) Then
                        Return False
                    End If

                    If Not Me.GraphicOutline.Equals(.GraphicOutline) Then
                        Return False
                    End If

                    ' File-name settings follow the same pattern as the other nested objects. A
                    ' mismatch here ends the comparison before the last two members are checked.
                    If Not Me.ScanFileNameSetting.Equals(.ScanFileNameSetting) Then
                        Return False
                    End If

                    If Not Me.SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) Then
                        Return False
                    End If

                    If Not Me.Preview.Equals(.Preview) Then
                        Return False
                    End If

                End With
                ' True is reached only when every member listed above matched. Members not listed
                ' would never influence the result.
                Return True
            End Function

            ''' <summary>
            ''' XmlIgnore keeps this boolean view out of the serialized XML, so the linearized-PDF
            ''' choice is stored only once, as the LinearizedPdf string.
            ''' </summary>
            <XmlIgnore()> _
            Public Property IsLinearizedPdf() As Boolean
                Get
                    ' A Nothing or empty value is treated as On and written back into the field.
                    ' Simply reading this property can therefore change what LinearizedPdf returns
                    ' and what Equals sees afterwards.
                    If String.IsNullOrEmpty(Me.myLinearizedPdf) Then
                        Me.myLinearizedPdf = LinearizedPdf_On
                    End If
                    ' Only the exact text "On" gives True. "Off", "on", or any other stored string
                    ' gives False.
                    If Me.myLinearizedPdf.Equals(LinearizedPdf_On) Then
                        Return True
                    Else
                        Return False
                    End If
                End Get
                Set(ByVal value As Boolean)
                    ' True stores "On" and False stores "Off". After this setter runs, the field
                    ' always holds one of the two defined constants, whatever value it held
                    ' before.
                    If value Then
                        Me.myLinearizedPdf = LinearizedPdf_On
                    Else
                        Me.myLinearizedPdf = LinearizedPdf_Off
                    End If

                End Set
            End Property


        End Class

#Region "CScannerImageArea"
        ''' <summary>
        ''' Scan機能／スキャン読取領域／ジョブ開始時自動消去枠外 
        ''' Scan機能／スキャン読取領域／自動消去枠外
        ''' Scan機能／スキャン読取領域／繰り返し継続時消去枠外 
        ''' Scan機能／スキャン読取領域／ADF原稿台枠外
        ''' </summary>
        ''' <remarks></remarks>
        Public Class CScannerImageArea

            ''' <summary>
            ''' ジョブ開始時自動消去枠外
            ''' </summary>
            ''' <remarks></remarks>
            Private myAutoOuterErase As String = ""

            ''' <summary>
            ''' ジョブ開始時自動消去枠外
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property AutoOuterErase() As String
                Get
                    ' All three string settings of this class start as "" rather than Nothing.
                    ' Equals can therefore call String.Equals on a freshly created instance
                    ' without throwing.
                    Return Me.myAutoOuterErase
                End Get
                Set(ByVal Value As String)
                    myAutoOuterErase = Value
                End Set
            End Property


            ''' <summary>
            ''' 自動消去枠外
            ''' </summary>
            ''' <remarks></remarks>
            Private myAutoErase As New Parameter.CAutoErase
            ''' <summary>
            ''' AutoErase is the one object-valued member in this class. It is created with the
            ''' instance, and Copy and Equals delegate to the Parameter type's own methods for it.
            ''' </summary>
            Public Property AutoErase() As Parameter.CAutoErase
                Get
                    Return Me.myAutoErase
                End Get
                Set(ByVal Value As Parameter.CAutoErase)
                    myAutoErase = Value
                End Set
            End Property


            ''' <summary>
            ''' 繰り返し継続時消去枠外
            ''' </summary>
            ''' <remarks></remarks>
            Private myRepeatAdjust As String = ""

            ''' <summary>
            ''' 繰り返し継続時消去枠外
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property RepeatAdjust() As String
                Get
                    Return Me.myRepeatAdjust
                End Get
                Set(ByVal Value As String)
                    ' Like the other setters, this stores Nothing as readily as text. Equals would
                    ' then throw when it compares this member on the Nothing side.
                    myRepeatAdjust = Value
                End Set
            End Property

            ''' <summary>
            ''' ADF原稿台枠外
            ''' </summary>
            ''' <remarks></remarks>
            Private myAdfOuterErase As String = ""

            ''' <summary>
            ''' ADF原稿台枠外
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property AdfOuterErase() As String
                Get
                    Return Me.myAdfOuterErase
                End Get
                Set(ByVal Value As String)
                    myAdfOuterErase = Value
                End Set
            End Property

            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' インスタンスのコピーを行う
            ''' </summary>
            ''' <returns>コピー先のインスタンス</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CScannerImageArea
                ' The new instance starts with its own defaults, and then all four members are
                ' overwritten. The three strings are shared directly, and AutoErase comes from its
                ' own Copy.
                Dim item As New CScannerImageArea
                With item
                    .AutoOuterErase = Me.AutoOuterErase
                    .AutoErase = Me.AutoErase.Copy()
                    .RepeatAdjust = Me.RepeatAdjust
                    .AdfOuterErase = Me.AdfOuterErase
                End With
                ' The returned object does not share the AutoErase reference with this instance,
                ' although its strings are the same immutable values.
                Return item
            End Function

            ''' <summary>
            ''' インスタンス同士が等しいかを判定する
            ''' </summary>
            ''' <param name="objInfo">比較するインスタンス</param>
            ''' <returns>True:同一,False:相違</returns>
            ''' <remarks></remarks>
            Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
                ' objInfo must not be Nothing, because each member is read through the With block
                ' without a check.
                Dim item As CScannerImageArea = objInfo
                With item
                    ' The strings are compared ordinally and case-sensitively, in the same order
                    ' as Copy assigns them, and the method returns False on the first difference.
                    ' For example, "" against "On" fails at once.
                    If Not Me.AutoOuterErase.Equals(.AutoOuterErase) Then
                        Return False
                    End If
                    If Not Me.AutoErase.Equals(.AutoErase) Then
                        Return False
                    End If
                    If Not Me.RepeatAdjust.Equals(.RepeatAdjust) Then
                        Return False
                    End If
                    If Not Me.AdfOuterErase.Equals(.AdfOuterErase) Then
                        Return False
                    End If
                End With

                ' True means all four members matched. A member added to the class must also be
                ' compared here, or differences in it will go unnoticed.
                Return True
            End Function

        End Class
#End Region

    End Namespace
End Namespace
