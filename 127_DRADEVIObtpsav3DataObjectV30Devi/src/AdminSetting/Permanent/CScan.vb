' Holds the permanent scan settings as one XML-serializable object tree: four setting collections,
' three parameter objects and two compression strings. Every object member is created in its field
' initializer, so a new instance holds no Nothing member until a setter replaces one. Copy and
' Equals both rely on that, because they call into each member without a check. Copy builds a new
' instance and gives it each member's own Copy. Equals walks the same nine members in the same
' order and stops at the first one that reports a difference.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlType puts the serialized type in this namespace. The serializer needs the public
    ''' parameterless constructor below and reads and writes each public read/write property.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
    Public Class CScan

#Region "Declarations"
        ''' <summary>
        ''' The collections and parameter objects are created here rather than in the constructor,
        ''' so they already exist when the constructor body runs, including on an instance made by
        ''' the serializer.
        ''' </summary>
        Private myContentSettingList As New CContentSettingCollection
        Private mySubjectSettingList As New CSubjectSettingCollection
        Private myPrefixSettingList As New CPrefixSettingCollection
        Private mySuffixSettingList As New CSuffixSettingCollection

        Private myPrintInSending As New Parameter.CPrintInSending

        Private myScanFunction As New CScanPermanentFunction

        Private myScanDefault As New Parameter.CScanDefault

        '-----------------------------------------------------------------
        'PSLibの互換 ADD START

        Private myCompressMono As String

        ''' <summary>
        ''' These are the named monochrome compression values, and the constructor picks "Mmr". The
        ''' setter accepts any string and nothing here checks it against these constants.
        ''' </summary>
        Public Const CompressMono_Mmr As String = "Mmr"
        Public Const CompressMono_Mh As String = "Mh"

        Private myCompressJpeg As String
        ''' <summary>
        ''' The three named JPEG compression levels; the constructor picks "Standard".
        ''' </summary>
        Public Const CompressJpeg_Low As String = "Low"
        Public Const CompressJpeg_Standard As String = "Standard"
        Public Const CompressJpeg_High As String = "High"

        'PSLibの互換 ADD END
        '-----------------------------------------------------------------

#End Region

#Region "公開プロパティ"


        Public Property ContentSettingList() As CContentSettingCollection
            Get
                Return myContentSettingList
            End Get
            Set(ByVal Value As CContentSettingCollection)
                myContentSettingList = Value
            End Set
        End Property

        Public Property SubjectSettingList() As CSubjectSettingCollection
            Get
                Return mySubjectSettingList
            End Get
            Set(ByVal Value As CSubjectSettingCollection)
                mySubjectSettingList = Value
            End Set
        End Property


        Public Property PrefixSettingList() As CPrefixSettingCollection
            Get
                Return myPrefixSettingList
            End Get
            Set(ByVal Value As CPrefixSettingCollection)
                myPrefixSettingList = Value
            End Set
        End Property

        Public Property SuffixSettingList() As CSuffixSettingCollection
            Get
                Return mySuffixSettingList
            End Get
            Set(ByVal Value As CSuffixSettingCollection)
                mySuffixSettingList = Value
            End Set
        End Property

        Public Property PrintInSending() As Parameter.CPrintInSending
            Get
                Return myPrintInSending
            End Get
            Set(ByVal Value As Parameter.CPrintInSending)
                myPrintInSending = Value
            End Set
        End Property

        Public Property ScanFunction() As CScanPermanentFunction
            Get
                Return myScanFunction
            End Get
            Set(ByVal Value As CScanPermanentFunction)
                myScanFunction = Value
            End Set
        End Property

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

#End Region

#Region "メソッド"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Only the two strings need defaults here, because every object member was already
            ' created by its field initializer.
            myCompressMono = CompressMono_Mmr
            myCompressJpeg = CompressJpeg_Standard
        End Sub

        ''' <summary>
        ''' インスタンスの複製を生成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As CScan
            ' 戻り値を宣言 
            Dim objCopy As New CScan
            '全てのプロパティの値をコピー
            With objCopy
                ' Each object member is taken from that member's own Copy instead of sharing the
                ' reference, so the copy and this instance hold separate objects. A Nothing member
                ' here raises NullReferenceException.
                .ContentSettingList = Me.ContentSettingList.Copy
                .SubjectSettingList = Me.SubjectSettingList.Copy
                .PrefixSettingList = Me.PrefixSettingList.Copy
                .SuffixSettingList = Me.SuffixSettingList.Copy
                .PrintInSending = Me.PrintInSending.Copy
                .ScanFunction = Me.ScanFunction.Copy
                .ScanDefault = Me.ScanDefault.Copy

                ' Strings are immutable, so assigning them directly cannot let a change on one
                ' instance show through on the other.
                .CompressMono = Me.CompressMono
                .CompressJpeg = Me.CompressJpeg
            End With
            '複製されたインスタンスを返す 
            Return objCopy
        End Function

        ''' <summary>
        ''' 指定された CScan が、現在の CScan と等しいかどうかを判断する 
        ''' </summary>
        ''' <param name="objInfo">現在インスタンスと比較するオブジェクト (CScan)</param>
        ''' <returns>Compareするメンバがすべて等しければ、true が返される</returns>
        Public Overloads Function Equals(ByVal objInfo As CScan) As Boolean
            ' objInfo must not be Nothing, and every member on both sides must be set, since each
            ' check dereferences them unguarded. The first mismatch returns False and later
            ' members are skipped. This is an Overloads method, so a call whose argument is typed
            ' Object resolves to Object.Equals(Object) instead.
            With objInfo
                '全プロパティを比較 
                If Me.ContentSettingList.Equals(.ContentSettingList) = False Then Return False
                If Me.SubjectSettingList.Equals(.SubjectSettingList) = False Then Return False
                If Me.PrefixSettingList.Equals(.PrefixSettingList) = False Then Return False
                If Me.SuffixSettingList.Equals(.SuffixSettingList) = False Then Return False
                If Me.PrintInSending.Equals(.PrintInSending) = False Then Return False
                If Me.ScanFunction.Equals(.ScanFunction) = False Then Return False
                If Me.ScanDefault.Equals(.ScanDefault) = False Then Return False

                ' String.Equals is ordinal and case-sensitive, so "mmr" and "Mmr" differ.
                If Me.CompressMono.Equals(.CompressMono) = False Then Return False
                If Me.CompressJpeg.Equals(.CompressJpeg) = False Then Return False
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
