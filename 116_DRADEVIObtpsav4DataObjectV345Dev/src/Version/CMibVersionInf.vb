' Bundles three version parts of a device's firmware information for XML serialization and handles
' them as a unit. Each part is created when the object is built, Copy fills a new object from each
' part's own Copy, and Equals compares the parts in a fixed order, stopping at the first that
' differs.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports System.Xml.Serialization

Namespace Version

#Region " Class CMibVersionInf "
    ''' <summary>ファームウェアバージョン情報</summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(Namespace:="DataObjectV345.Device.Version")> _
    Public Class CMibVersionInf

#Region "Member"
        ''' <summary>
        ''' These are initialised inline, so a new instance never starts with Nothing here; the
        ''' setters can still assign Nothing, after which Copy and Equals would throw on that part.
        ''' </summary>
        Private myVersion As New CCommonVersion                     'PSB-V1形式 ファームウェアバージョン情報(ex.1234567-89-11)
        Private myImplementVersion As New CCommonImplementVersion   'バージョン情報
        Private mySupportVersion As New CCommonSupportVersionList   ' 部品バージョン情報
#End Region

#Region "Contructor"
        ''' <summary>
        ''' データオブジェクトInfo
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub
#End Region

#Region "Property"
        ''' <summary>PSB-V1形式 ファームウェアバージョン情報(ex.1234567-89-11)</summary>
        ''' <remarks></remarks>
        Public Property Version() As CCommonVersion
            Get
                Return myVersion
            End Get
            Set(ByVal value As CCommonVersion)
                Me.myVersion = value
            End Set
        End Property

        ''' <summary>バージョン情報</summary>
        ''' <remarks></remarks>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal value As CCommonImplementVersion)
                myImplementVersion = value
            End Set
        End Property

        ''' <summary>部品バージョン情報</summary>
        ''' <remarks></remarks>
        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal value As CCommonSupportVersionList)
                mySupportVersion = value
            End Set
        End Property
#End Region

#Region "== Equals, Copy =="

        ''' <summary>シャローコピー</summary>
        ''' <returns>コピー分</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMibVersionInf
            ' The copies replace the new object's inline-created parts, so it keeps none of its
            ' own default instances.
            Dim objInfo As New CMibVersionInf
            With objInfo
                .Version = Me.Version.Copy()
                .ImplementVersion = Me.ImplementVersion.Copy()
                .SupportVersion = Me.SupportVersion.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>プロパティ一覧一致判定</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>すべてのプロパティ一致の場合True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            ' objInfo must not be Nothing; each part's own Equals decides the match, checking
            ' Version first, then ImplementVersion, then SupportVersion.
            With objInfo
                If Not Me.Version.Equals(.Version) Then
                    Return False
                End If
                If Not Me.ImplementVersion.Equals(.ImplementVersion) Then
                    Return False
                End If
                If Not Me.SupportVersion.Equals(.SupportVersion) Then
                    Return False
                End If
            End With
            ' Reached only when all three parts report equal.
            Return True
        End Function
#End Region

    End Class
#End Region
End Namespace
