' Holds a two-part version number as two Integer fields, both 0 by default, serialized under the
' Constraints namespace. Nothing here parses or formats the colon-separated text that the field
' comments describe; callers set Major and Minor directly. Copy returns a separate instance with
' the same two numbers. Equals tests that both parts are exactly equal and gives no ordering
' between versions.
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints

    ''' <summary>XMLのVersionについて表すクラス</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV5211.Device.Constraints")> _
    Public Class CXmlVersion
        ''' <summary>Xmlバージョン番号（：の左側）</summary>
        Private myMajor As Integer = 0
        ''' <summary>Xmlバージョン番号（：の右側）</summary>
        Private myMinor As Integer = 0

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     Xmlバージョン番号（：の左側）［プロパティ］
        ''' </summary>
        ''' <value>Xmlバージョン番号（：の左側）</value>
        ''' <returns>Xmlバージョン番号（：の左側）</returns>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Property Major() As Integer
            Get
                Return myMajor
            End Get
            Set(ByVal Value As Integer)
                ' Any Integer is accepted, negative values included; no range check is made here
                ' or in Minor.
                myMajor = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     Xmlバージョン番号（：の右側）［プロパティ］
        ''' </summary>
        ''' <value>Xmlバージョン番号（：の右側）</value>
        ''' <returns>Xmlバージョン番号（：の右側）</returns>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Property Minor() As Integer
            Get
                Return myMinor
            End Get
            Set(ByVal Value As Integer)
                myMinor = Value
            End Set
        End Property

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     コンストラクタ
        ''' </summary>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     インスタンスのコピーを作成します
        ''' </summary>
        ''' <returns>作成されたインスタンス</returns>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Function Copy() As CXmlVersion
            ' Both parts are Integers, so copying them gives a fully separate instance.
            Dim wkInstance As New CXmlVersion
            With wkInstance
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return wkInstance
        End Function

        ''' -----------------------------------------------------------------
        ''' <summary>
        '''     自クラスとオブジェクトの比較を行う
        ''' </summary>
        ''' <param name="objInfo">自クラスと比較対象になるクラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        ''' -----------------------------------------------------------------
        ''' <create date="2011-10-20" name="new">
        ''' </create>
        ''' <update date="" name="">
        ''' </update>
        ''' -----------------------------------------------------------------
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CXmlVersion) As Boolean
            ' objInfo must not be Nothing, because Major and Minor are read from it directly.
            Dim CXmlVersion As CXmlVersion = objInfo

            ' Xmlバージョン番号（：の左側）
            If Me.Major.Equals(CXmlVersion.Major) = False Then
                Return False
            End If
            ' Xmlバージョン番号（：の右側）
            If Me.Minor.Equals(CXmlVersion.Minor) = False Then
                Return False
            End If

            ' Clears only the local alias; the caller's object is untouched.
            CXmlVersion = Nothing
            Return True
        End Function

    End Class

End Namespace
