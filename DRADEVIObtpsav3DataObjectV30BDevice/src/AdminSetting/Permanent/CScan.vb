' Holds the scan section of the permanent admin settings. It has four collections of content,
' subject, prefix and suffix entries, three nested settings objects, and two string codes for the
' OCR compression formats. Every field starts with a new object or a default code, so a new or
' deserialized instance has no Nothing members. Copy builds a fresh instance and replaces each
' member with that member's Copy, or with the same string for the two codes. Equals checks the
' same nine members in the same order and returns False at the first one that differs.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Scan管理設定格納クラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
Public Class CScan

    ''' <summary>
    ''' Values for CompressMono and CompressJpeg, whose fields default to Mmr and Standard. The
    ''' properties do not validate, so any string set through them is kept and compared as given.
    ''' </summary>
    Public Const CompressMono_Mmr As String = "Mmr"
    Public Const CompressMono_Mh As String = "Mh"
    Public Const CompressJpeg_Low As String = "Low"
    Public Const CompressJpeg_Standard As String = "Standard"
    Public Const CompressJpeg_High As String = "High"

    '-----------------------------------------------------------------------------
    ' メンバ変数
    '-----------------------------------------------------------------------------
    ''' <summary> Contentリスト </summary>
    Private myContentSettingList As New CContentSettingCollection
    ''' <summary> Subjectリスト </summary>
    Private mySubjectSettingList As New CSubjectSettingCollection
    ''' <summary> Prefixリスト </summary>
    Private myPrefixSettingList As New CPrefixSettingCollection
    ''' <summary> Suffixリスト </summary>
    Private mySuffixSettingList As New CSuffixSettingCollection
    ''' <summary> PrintInSending </summary>
    Private myPrintInSending As New CPrintInSending
    ''' <summary> ScanFunction </summary>
    Private myScanFunction As New CScanPermanentFunction
    ''' <summary> ScanDefault </summary>
    Private myScanDefault As New CScanDefault
    ''' <summary> OCR圧縮形式(モノクロ) </summary>
    Private myCompressMono As String = CompressMono_Mmr
    ''' <summary> OCR圧縮形式(カラー/グレースケール) </summary>
    Private myCompressJpeg As String = CompressJpeg_Standard


    '-----------------------------------------------------------------------------
    ' プロパティ
    '-----------------------------------------------------------------------------
    ''' <summary> Contentリスト </summary>
    Public Property ContentSettingList() As CContentSettingCollection
        Get
            Return myContentSettingList
        End Get
        Set(ByVal value As CContentSettingCollection)
            myContentSettingList = value
        End Set
    End Property
    ''' <summary> Subjectリスト </summary>
    Public Property SubjectSettingList() As CSubjectSettingCollection
        Get
            Return mySubjectSettingList
        End Get
        Set(ByVal value As CSubjectSettingCollection)
            mySubjectSettingList = value
        End Set
    End Property
    ''' <summary> Prefixリスト </summary>
    Public Property PrefixSettingList() As CPrefixSettingCollection
        Get
            Return myPrefixSettingList
        End Get
        Set(ByVal value As CPrefixSettingCollection)
            myPrefixSettingList = value
        End Set
    End Property
    ''' <summary> Suffixリスト </summary>
    Public Property SuffixSettingList() As CSuffixSettingCollection
        Get
            Return mySuffixSettingList
        End Get
        Set(ByVal value As CSuffixSettingCollection)
            mySuffixSettingList = value
        End Set
    End Property
    ''' <summary> PrintInSending </summary>
    Public Property PrintInSending() As CPrintInSending
        Get
            Return myPrintInSending
        End Get
        Set(ByVal value As CPrintInSending)
            myPrintInSending = value
        End Set
    End Property
    ''' <summary> ScanFunction </summary>
    Public Property ScanFunction() As CScanPermanentFunction
        Get
            Return myScanFunction
        End Get
        Set(ByVal value As CScanPermanentFunction)
            myScanFunction = value
        End Set
    End Property
    ''' <summary> ScanDefault </summary>
    Public Property ScanDefault() As CScanDefault
        Get
            Return myScanDefault
        End Get
        Set(ByVal value As CScanDefault)
            myScanDefault = value
        End Set
    End Property
    ''' <summary> OCR圧縮形式(モノクロ) </summary>
    Public Property CompressMono() As String
        Get
            Return myCompressMono
        End Get
        Set(ByVal value As String)
            myCompressMono = value
        End Set
    End Property
    ''' <summary> OCR圧縮形式(カラー/グレースケール) </summary>
    Public Property CompressJpeg() As String
        Get
            Return myCompressJpeg
        End Get
        Set(ByVal value As String)
            myCompressJpeg = value
        End Set
    End Property

    ''' <summary>
    ''' An explicit public parameterless constructor, which XmlSerializer needs to rebuild the
    ''' object; the field initializers do all the set-up.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' オブジェクトの複製を行います。
    ''' </summary>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CScan
        ' Starts from a default instance and then overwrites every member, so none of its defaults
        ' survive into the result.
        Dim retObj As New CScan

        With retObj

            '' ScanManagement
            .ContentSettingList = Me.ContentSettingList.Copy()
            .SubjectSettingList = Me.SubjectSettingList.Copy()
            .PrefixSettingList = Me.PrefixSettingList.Copy()
            .SuffixSettingList = Me.SuffixSettingList.Copy()
            .PrintInSending = Me.PrintInSending.Copy()
            .ScanFunction = Me.ScanFunction.Copy()
            .ScanDefault = Me.ScanDefault.Copy()
            ' The two compression codes are strings, so the same reference is assigned. Strings
            ' are immutable in .NET, so later changes to either object cannot reach the other
            ' through these codes.
            .CompressMono = Me.CompressMono
            .CompressJpeg = Me.CompressJpeg

        End With

        Return retObj
    End Function

    ''' <summary>
    ''' オブジェクトの比較を行います。
    ''' </summary>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:等しい, False:等しくない</returns>
    Public Overloads Function Equals(ByVal objInfo As CScan) As Boolean

        ' objInfo, and every member on either side, must not be Nothing, or the call throws
        ' NullReferenceException. The string codes use String.Equals, which is ordinal and
        ' case-sensitive, so "mmr" does not equal "Mmr".
        With objInfo

            ' The first mismatch returns False and later members are not examined. A member added
            ' to the class needs a line both here and in Copy.
            If Not Me.ContentSettingList.Equals(.ContentSettingList) Then Return False
            If Not Me.SubjectSettingList.Equals(.SubjectSettingList) Then Return False
            If Not Me.PrefixSettingList.Equals(.PrefixSettingList) Then Return False
            If Not Me.SuffixSettingList.Equals(.SuffixSettingList) Then Return False
            If Not Me.PrintInSending.Equals(.PrintInSending) Then Return False
            If Not Me.ScanFunction.Equals(.ScanFunction) Then Return False
            If Not Me.ScanDefault.Equals(.ScanDefault) Then Return False
            If Not Me.CompressMono.Equals(.CompressMono) Then Return False
            If Not Me.CompressJpeg.Equals(.CompressJpeg) Then Return False

        End With

        ' Reached only when all nine members matched.
        Return True

    End Function

End Class
End Namespace
