' Holds the permanent administrator scan settings and the scanner image-area settings as objects
' that XmlSerializer can read and write. CScan gathers nested setting objects and string-coded
' options, each behind a get/set property that XmlSerializer maps to an element. Copy builds an
' independent instance by calling Copy on every nested object and assigning the string options
' directly. Equals compares the members in a fixed order and returns False at the first mismatch.
' IsLinearizedPdf is a Boolean view of the LinearizedPdf string and is kept out of the XML, and
' CScannerImageArea follows the same field, Copy and Equals pattern for four members.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' TypeName gives the serializer the XML type name Scan instead of the class name CScan, so
    ''' renaming the class does not change the XML.
    ''' </summary>
    <XmlType(TypeName:="Scan")> _
    Public Class CScan

        ''' <summary>
        ''' Every nested setting object is created here, so each new CScan owns its own instances
        ''' and Copy and Equals can call into them without a Nothing check until a setter stores
        ''' Nothing.
        ''' </summary>
        Private myContentSettingList As New CContentSettingCollection
        Private mySubjectSettingList As New CSubjectSettingCollection
        Private myPrefixSettingList As New CPrefixSettingCollection
        Private mySuffixSettingList As New CSuffixSettingCollection
        Private myPrintInSending As New CPrintInSending
        Private myScanFunction As New CScanPermanentFunction
        Private myScanDefault As New CScanDefault
        ''' <summary>
        ''' The CompressMono_* constants name the values the code uses. The setter stores any string
        ''' it is given, so the constants are not enforced.
        ''' </summary>
        Private myCompressMono As String = CompressMono_Mmr
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"
        ''' <summary>
        ''' The literal equals CompressJpeg_Standard. If that constant changes, this default no
        ''' longer matches it.
        ''' </summary>
        Private myCompressJpeg As String = "Standard"
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"
        ''' <summary>
        ''' The literal equals CompactPdfQuality_Standard, the same way the CompressJpeg default
        ''' matches its constant.
        ''' </summary>
        Private myCompactPdfQuality As String = "Standard"
        Public Const CompactPdfQuality_Low As String = "Low"
        Public Const CompactPdfQuality_Standard As String = "Standard"
        Public Const CompactPdfQuality_High As String = "High"
        Private myScanToUsb As New CScanToUsb
        ''' <summary>
        ''' The OCR mode is kept as text, with OcrSetting_Speed as the starting value.
        ''' </summary>
        Private myOcrSetting As String = OcrSetting_Speed
        Public Const OcrSetting_Speed As String = "Speed"
        Public Const OcrSetting_Precision As String = "Precision"
        Private mySearchablePdfLanguageList As New CSearchablePdfLanguageCollection
        ''' <summary>
        ''' The literal equals GraphicOutline_Off. Several option groups here use the same text
        ''' "Off", including Pdf_A_Off and LinearizedPdf_Off.
        ''' </summary>
        Private myGraphicOutline As String = "Off"
        Public Const GraphicOutline_Off As String = "Off"
        Public Const GraphicOutline_Low As String = "Low"
        Public Const GraphicOutline_Middle As String = "Middle"
        Public Const GraphicOutline_High As String = "High"
        ''' <summary>
        ''' The default is the first PDF/A form. Turning PDF/A off is expressed by the string "Off",
        ''' not by an empty value.
        ''' </summary>
        Private myPdf_A As String = Pdf_A_1a
        Public Const Pdf_A_1a As String = "Pdf_A_1a"
        Public Const Pdf_A_1b As String = "Pdf_A_1b"
        Public Const Pdf_A_Off As String = "Off"
        ''' <summary>
        ''' The default of "On" matches the value IsLinearizedPdf falls back to when the field is
        ''' empty, so an unset instance and a defaulted one both read as linearized.
        ''' </summary>
        Private myLinearizedPdf As String = LinearizedPdf_On
        Public Const LinearizedPdf_On As String = "On"
        Public Const LinearizedPdf_Off As String = "Off"
        Private myScanFileNameSetting As New CScanFileNameSetting
        Private mySearchablePdfFileNameCreate As New CSearchablePdfFileNameCreate
        Private myPreview As New CPreview

        ''' <summary>
        ''' Setters like this one store the caller's object reference without copying it, so later
        ''' changes through either reference are seen by both. Use Copy when an independent instance
        ''' is needed.
        ''' </summary>
        Public Property ContentSettingList() As CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal value As CContentSettingCollection)
                myContentSettingList = value
            End Set
        End Property

        Public Property SubjectSettingList() As CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal value As CSubjectSettingCollection)
                mySubjectSettingList = value
            End Set
        End Property

        Public Property PrefixSettingList() As CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get
            Set(ByVal value As CPrefixSettingCollection)
                myPrefixSettingList = value
            End Set
        End Property

        Public Property SuffixSettingList() As CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal value As CSuffixSettingCollection)
                mySuffixSettingList = value
            End Set
        End Property

        Public Property PrintInSending() As CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal value As CPrintInSending)
                myPrintInSending = value
            End Set
        End Property

        ''' <summary>
        ''' The XML element is written as Function rather than ScanFunction, so renaming the
        ''' property does not change the XML.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property ScanFunction() As CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal value As CScanPermanentFunction)
                myScanFunction = value
            End Set
        End Property

        Public Property ScanDefault() As CScanDefault
            Get
                Return myScanDefault
            End Get
            Set(ByVal value As CScanDefault)
                myScanDefault = value
            End Set
        End Property

        Public Property CompressMono() As String
            Get
                Return myCompressMono
            End Get
            Set(ByVal value As String)
                myCompressMono = value
            End Set
        End Property

        Public Property CompressJpeg() As String
            Get
                Return myCompressJpeg
            End Get
            Set(ByVal value As String)
                myCompressJpeg = value
            End Set
        End Property

        Public Property CompactPdfQuality() As String
            Get
                Return myCompactPdfQuality
            End Get
            Set(ByVal value As String)
                myCompactPdfQuality = value
            End Set
        End Property

        Public Property ScanToUsb() As CScanToUsb
            Get
                Return myScanToUsb
            End Get
            Set(ByVal value As CScanToUsb)
                myScanToUsb = value
            End Set
        End Property


        Public Property OcrSetting() As String
            Get
                Return myOcrSetting
            End Get
            Set(ByVal value As String)
                myOcrSetting = value
            End Set
        End Property

        Public Property SearchablePdfLanguageList() As CSearchablePdfLanguageCollection
            Get
                Return mySearchablePdfLanguageList
            End Get
            Set(ByVal value As CSearchablePdfLanguageCollection)
                mySearchablePdfLanguageList = value
            End Set
        End Property

        Public Property LinearizedPdf() As String
            Get
                Return myLinearizedPdf
            End Get
            Set(ByVal value As String)
                myLinearizedPdf = value
            End Set
        End Property

        Public Property Pdf_A() As String
            Get
                Return myPdf_A
            End Get
            Set(ByVal value As String)
                myPdf_A = value
            End Set
        End Property

        Public Property GraphicOutline() As String
            Get
                Return myGraphicOutline
            End Get
            Set(ByVal value As String)
                myGraphicOutline = value
            End Set
        End Property


        Public Property ScanFileNameSetting() As CScanFileNameSetting
            Get
                Return myScanFileNameSetting
            End Get
            Set(ByVal value As CScanFileNameSetting)
                myScanFileNameSetting = value
            End Set
        End Property

        Public Property SearchablePdfFileNameCreate() As CSearchablePdfFileNameCreate
            Get
                Return mySearchablePdfFileNameCreate
            End Get
            Set(ByVal value As CSearchablePdfFileNameCreate)
                mySearchablePdfFileNameCreate = value
            End Set
        End Property

        Public Property Preview() As CPreview
            Get
                Return myPreview
            End Get
            Set(ByVal value As CPreview)
                myPreview = value
            End Set
        End Property

        ''' <summary>
        ''' The constructor is public and takes no parameters, which XmlSerializer requires. All
        ''' starting values come from the field initializers above.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Every nested object is duplicated through its own Copy, while the strings are assigned
        ''' directly, which is enough because .NET strings are immutable. A nested member that a
        ''' setter left as Nothing makes this throw NullReferenceException.
        ''' </summary>
        Public Function Copy() As CScan
            Dim Obj As New CScan

            With Obj
                .ContentSettingList = ContentSettingList.Copy
                .SubjectSettingList = SubjectSettingList.Copy
                .PrefixSettingList = PrefixSettingList.Copy
                .SuffixSettingList = SuffixSettingList.Copy
                .PrintInSending = PrintInSending.Copy
                .ScanFunction = ScanFunction.Copy
                .ScanDefault = ScanDefault.Copy
                .CompressMono = CompressMono
                .CompressJpeg = CompressJpeg
                .CompactPdfQuality = CompactPdfQuality
                .ScanToUsb = ScanToUsb.Copy
                .Pdf_A = Pdf_A
                .LinearizedPdf = LinearizedPdf
                .OcrSetting = OcrSetting
                .SearchablePdfLanguageList = SearchablePdfLanguageList.Copy
                .GraphicOutline = GraphicOutline
                .ScanFileNameSetting = ScanFileNameSetting.Copy
                .SearchablePdfFileNameCreate = SearchablePdfFileNameCreate.Copy
                .Preview = Preview.Copy
            End With

            Return Obj
        End Function

        ''' <summary>
        ''' This overload takes a CScan. A Nothing argument throws when its first member is read. A
        ''' Nothing member on this instance throws when its Equals is called, although the
        ''' argument's members may be Nothing.
        ''' </summary>
        Public Function Equals(objInfo As CScan) As Boolean
            With objInfo
                If ContentSettingList.Equals(.ContentSettingList) = False Then
                    Return False
                ElseIf SubjectSettingList.Equals(.SubjectSettingList) = False Then
                    Return False
                ElseIf PrefixSettingList.Equals(.PrefixSettingList) = False Then
                    Return False
                ElseIf SuffixSettingList.Equals(.SuffixSettingList) = False Then
                    Return False
                ElseIf PrintInSending.Equals(.PrintInSending) = False Then
                    Return False
                ElseIf ScanFunction.Equals(.ScanFunction) = False Then
                    Return False
                ElseIf ScanDefault.Equals(.ScanDefault) = False Then
                    Return False
                ElseIf CompressMono.Equals(.CompressMono) = False Then
                    Return False
                ElseIf CompressJpeg.Equals(.CompressJpeg) = False Then
                    Return False
                ElseIf CompactPdfQuality.Equals(.CompactPdfQuality) = False Then
                    Return False
                ElseIf ScanToUsb.Equals(.ScanToUsb) = False Then
                    Return False
                ElseIf Pdf_A.Equals(.Pdf_A) = False Then
                    Return False
                ElseIf LinearizedPdf.Equals(.LinearizedPdf) = False Then
                    Return False
                ElseIf OcrSetting.Equals(.OcrSetting) = False Then
                    Return False
                ElseIf SearchablePdfLanguageList.Equals(.SearchablePdfLanguageList) = False Then
                    Return False
                ElseIf GraphicOutline.Equals(.GraphicOutline) = False Then
                    Return False
                ElseIf ScanFileNameSetting.Equals(.ScanFileNameSetting) = False Then
                    Return False
                ElseIf SearchablePdfFileNameCreate.Equals(.SearchablePdfFileNameCreate) = False Then
                    Return False
                ElseIf Preview.Equals(.Preview) = False Then
                    Return False
                Else

                End If
            End With
            ' True is reached only after all nineteen members compared equal.
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML. Its state lives only in the LinearizedPdf
        ''' string, which is serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsLinearizedPdf() As Boolean
            Get
                ' Reading this property has a side effect. A null or empty LinearizedPdf, for
                ' example after setting it to "", is rewritten to "On" before the test, so later
                ' reads of LinearizedPdf and Equals see "On".
                If String.IsNullOrEmpty(myLinearizedPdf) Then
                    myLinearizedPdf = LinearizedPdf_On
                End If

                ' Only the exact text "On" yields True. "Off", "on" or any other string yields
                ' False without the field being changed.
                If myLinearizedPdf.Equals(LinearizedPdf_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two LinearizedPdf constants, so values set through
                ' this property always compare cleanly in Equals.
                If value = True Then
                    myLinearizedPdf = LinearizedPdf_On
                Else
                    myLinearizedPdf = LinearizedPdf_Off
                End If
            End Set
        End Property


    End Class


    ''' <summary>
    ''' The three string fields start as "" rather than Nothing, so Copy and Equals can call
    ''' String.Equals on them for an instance that was never filled in.
    ''' </summary>
    Public Class CScannerImageArea
        Private myAutoOuterErase As String = ""
        Public Property AutoOuterErase() As String
            Get
                Return myAutoOuterErase
            End Get
            Set(ByVal value As String)
                myAutoOuterErase = value
            End Set
        End Property

        ''' <summary>
        ''' This is the only nested object in this class. Copy duplicates it through its own Copy,
        ''' and Equals delegates to its own Equals.
        ''' </summary>
        Private myAutoErase As New CAutoErase
        Public Property AutoErase() As CAutoErase
            Get
                Return myAutoErase
            End Get
            Set(ByVal value As CAutoErase)
                myAutoErase = value
            End Set
        End Property

        Private myRepeatAdjust As String = ""
        Public Property RepeatAdjust() As String
            Get
                Return myRepeatAdjust
            End Get
            Set(ByVal value As String)
                myRepeatAdjust = value
            End Set
        End Property

        Private myAdfOuterErase As String = ""
        Public Property AdfOuterErase() As String
            Get
                Return myAdfOuterErase
            End Get
            Set(ByVal value As String)
                myAdfOuterErase = value
            End Set
        End Property

        ''' <summary>
        ''' The strings are assigned directly and AutoErase is copied, so the new instance shares no
        ''' mutable object with this one.
        ''' </summary>
        Public Function Copy() As CScannerImageArea
            Dim Obj As New CScannerImageArea
            With Obj
                .AutoOuterErase = AutoOuterErase
                .AutoErase = AutoErase.Copy
                .RepeatAdjust = RepeatAdjust
                .AdfOuterErase = AdfOuterErase
            End With
            Return Obj
        End Function

        ''' <summary>
        ''' The members are compared in declaration order and the first mismatch returns False. A
        ''' Nothing argument or a Nothing AutoErase on this instance throws instead of returning
        ''' False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CScannerImageArea) As Boolean
            With objInfo
                If (Not AutoOuterErase.Equals(.AutoOuterErase)) Then
                    Return False
                ElseIf (Not AutoErase.Equals(.AutoErase)) Then
                    Return False
                ElseIf (Not RepeatAdjust.Equals(.RepeatAdjust)) Then
                    Return False
                ElseIf (Not AdfOuterErase.Equals(.AdfOuterErase)) Then
                    Return False
                Else
                End If
            End With
            ' True is reached only after all four members compared equal.
            Return True
        End Function

    End Class


End Namespace
