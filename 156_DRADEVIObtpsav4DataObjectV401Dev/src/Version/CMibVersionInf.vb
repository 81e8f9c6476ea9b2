' Bundles three version-related objects from the Common namespace into one XML-serializable record
' typed in the given XML namespace: a version, an implementation version and a list of supported
' versions. The constructor creates all three. Copy builds a new record from each part's own Copy,
' and Equals compares the parts one after another, stopping at the first mismatch. The setters
' accept Nothing, but Copy and Equals then throw NullReferenceException, because they call methods
' on each part.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace Version
    ''' <summary>
    ''' MiBバージョン情報を格納するクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV401.Device.Version")> _
    Public Class CMibVersionInf

#Region " Constructor / Destructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creating every part here means a new record can be copied or compared at once,
            ' without the caller filling it in first.
            myVersion = New CCommonVersion
            myImplementVersion = New CCommonImplementVersion
            mySupportVersion = New CCommonSupportVersionList
        End Sub
#End Region

#Region " Properties "
        ''' <summary>
        ''' バージョン情報の取得・設定を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Version() As CCommonVersion
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As CCommonVersion)
                Me.myVersion = value
            End Set
        End Property
        ''' <summary>
        ''' MFPの機器情報が保有するバージョン情報の取得・設定を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return Me.myImplementVersion
            End Get
            Set(ByVal value As CCommonImplementVersion)
                Me.myImplementVersion = value
            End Set
        End Property
        ''' <summary>
        ''' MFPが保有するサポートバージョン情報リストを取得・設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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

#Region " Private Member "
        ''' <summary>
        ''' These fields are declared after the properties that use them. Visual Basic resolves
        ''' class members regardless of order, so their placement has no effect.
        ''' </summary>
        Private myVersion As CCommonVersion
        Private myImplementVersion As CCommonImplementVersion
        Private mySupportVersion As CCommonSupportVersionList
#End Region

#Region " Methods "
        ''' <summary>
        ''' 呼び出し元に設定を適用させる 
        ''' </summary>
        ''' <returns>自分自身をコピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMibVersionInf
            Dim bResult As New CMibVersionInf
            With bResult
                .Version = Me.Version.Copy
                .ImplementVersion = Me.ImplementVersion.Copy
                ' The parts are copied in the same order Equals compares them, each through its
                ' own Copy.
                .SupportVersion = Me.SupportVersion.Copy
            End With
            Return bResult
        End Function

        ''' <summary>
        ''' オブジェクトの内容の比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>内容が同一ならTrue、異なればFalse</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            With objInfo
                ' objInfo must not be Nothing. Version is checked first, and ImplementVersion and
                ' SupportVersion are compared only while earlier parts match.
                If Me.Version.Equals(.Version) = False Then Return False
                If Me.ImplementVersion.Equals(.ImplementVersion) = False Then Return False
                If Me.SupportVersion.Equals(.SupportVersion) = False Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
