' Holds the permanent scan administration settings as one XML-serializable object: four setting
' collections, the scan function and default objects, and two compression codes kept as strings.
' Every nested object starts as a fresh instance from its field initializer, so a new CScan can be
' copied or compared without further setup. Copy builds a new instance and fills each nested
' member with the result of that member's own Copy, while Equals walks the same members in the
' same order and stops at the first mismatch. Both methods expect every nested property to be
' non-Nothing; assigning Nothing through a setter makes them throw NullReferenceException.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CScan
#Region "定数定義"
        ''' <summary>
        ''' Expected values for CompressMono; the setter does not check them, so any string can be
        ''' stored and serialized.
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"                'コンプレッサイズ モノクロ用 Mmr
        Public Const CompressMono_Mh As String = "Mh"                  'コンプレッサイズ モノクロ用 Mh
        ''' <summary>
        ''' Expected values for CompressJpeg, which Equals compares ordinally and case-sensitively,
        ''' so "high" and "High" count as different.
        ''' </summary>
        Public Const CompressJpeg_Low As String = "Low"                'コンプレッサイズ 圧縮率用 Low
        Public Const CompressJpeg_Standard As String = "Standard"      'コンプレッサイズ 圧縮率用 標準
        Public Const CompressJpeg_High As String = "High"              'コンプレッサイズ 圧縮率用 High
#End Region

#Region "メンバー"
        Private myContentSettingList As New CContentSettingCollection
        Private mySubjectSettingList As New CSubjectSettingCollection
        Private myPrefixSettingList As New CPrefixSettingCollection
        Private mySuffixSettingList As New CSuffixSettingCollection
        Private myScanFunction As New CScanPermanentFunction
        Private myScanDefault As New CScanDefault
        ''' <summary>
        ''' The defaults are Mmr and Standard until a setter or the XML reader replaces them.
        ''' </summary>
        Private myCompressMono As String = CompressMono_Mmr             'コンプレッサイズ モノクロ用
        Private myCompressJpeg As String = CompressJpeg_Standard        'コンプレッサイズ 圧縮率用
#End Region

#Region "プロパティ"
        Public Property ContentSettingList() As CContentSettingCollection
            Set(ByVal value As CContentSettingCollection)
                myContentSettingList = value
            End Set
            Get
                Return myContentSettingList
            End Get
        End Property


        Public Property SubjectSettingList() As CSubjectSettingCollection
            Set(ByVal value As CSubjectSettingCollection)
                mySubjectSettingList = value
            End Set
            Get
                Return mySubjectSettingList
            End Get
        End Property


        Public Property PrefixSettingList() As CPrefixSettingCollection
            Set(ByVal value As CPrefixSettingCollection)
                myPrefixSettingList = value
            End Set
            Get
                Return myPrefixSettingList
            End Get
        End Property


        Public Property SuffixSettingList() As CSuffixSettingCollection
            Set(ByVal value As CSuffixSettingCollection)
                mySuffixSettingList = value
            End Set
            Get
                Return mySuffixSettingList
            End Get
        End Property


        Public Property ScanFunction() As CScanPermanentFunction
            Set(ByVal value As CScanPermanentFunction)
                myScanFunction = value
            End Set
            Get
                Return myScanFunction
            End Get
        End Property

        Public Property ScanDefault() As CScanDefault
            Set(ByVal value As CScanDefault)
                myScanDefault = value
            End Set
            Get
                Return myScanDefault
            End Get
        End Property

        Public Property CompressMono() As String
            Set(ByVal value As String)
                myCompressMono = value
            End Set
            Get
                Return myCompressMono
            End Get
        End Property

        Public Property CompressJpeg() As String
            Set(ByVal value As String)
                myCompressJpeg = value
            End Set
            Get
                Return myCompressJpeg
            End Get
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to create the object before it
        ''' fills the properties.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "コピー関数"
        ''' <summary>
        ''' Strings can be shared because they are immutable; every nested object is replaced by the
        ''' return value of its own Copy function rather than the reference held here.
        ''' </summary>
        Public Function Copy() As CScan
            Dim ret As New CScan
            With ret
                .ContentSettingList = ContentSettingList.Copy
                .SubjectSettingList = SubjectSettingList.Copy
                .PrefixSettingList = PrefixSettingList.Copy
                .SuffixSettingList = SuffixSettingList.Copy
                .ScanFunction = ScanFunction.Copy
                .ScanDefault = ScanDefault.Copy
                .CompressMono = CompressMono
                .CompressJpeg = CompressJpeg
            End With
            Return ret
        End Function
#End Region

#Region "一致検査関数"
        ''' <summary>
        ''' 一致検査
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CScan) As Boolean
            ' A Nothing objInfo throws NullReferenceException at the first member access. This
            ' overload takes a CScan, so it runs only when the argument is typed as CScan; through
            ' an Object reference, the inherited Object.Equals is used instead.
            With objInfo
                If Not ContentSettingList.Equals(.ContentSettingList) Then
                    Return False
                End If
                If Not SubjectSettingList.Equals(.SubjectSettingList) Then
                    Return False
                End If
                If Not PrefixSettingList.Equals(.PrefixSettingList) Then
                    Return False
                End If
                If Not SuffixSettingList.Equals(.SuffixSettingList) Then
                    Return False
                End If
                If Not ScanFunction.Equals(.ScanFunction) Then
                    Return False
                End If
                If Not ScanDefault.Equals(.ScanDefault) Then
                    Return False
                End If
                ' String.Equals compares ordinally; for example, a CompressMono of "Mmr" against
                ' "mmr" returns False.
                If Not CompressMono.Equals(.CompressMono) Then
                    Return False
                End If
                If Not CompressJpeg.Equals(.CompressJpeg) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
