' Carries a pair of string settings, a subject number and a content number, that are copied and
' compared as one unit. Both start as empty strings. Copy duplicates both into a new object, and
' Equals returns True only when both match. The XmlType attribute sets the XML namespace used for
' this type by XmlSerializer, so changing it changes the namespace written to, and expected in,
' serialized data.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    '''         CEMailDefaultクラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CEMailDefault

        '' 件名番号
        Private mySubjectNo As String


        '' 本文番号
        Private myContentNo As String

        ''' <summary>
        ''' 件名番号を取得設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SubjectNo() As String
            Get
                Return Me.mySubjectNo
            End Get
            Set(ByVal Value As String)
                ' Stored as given with no numeric check, even though the value is a number held as
                ' text.
                Me.mySubjectNo = Value
            End Set
        End Property

        ''' <summary>
        ''' 本文番号の取得設定します
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ContentNo() As String
            Get
                Return Me.myContentNo
            End Get
            Set(ByVal Value As String)

                ' Same as SubjectNo: any text, or Nothing, is accepted.
                Me.myContentNo = Value

            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both fields start empty so Equals can compare a freshly built object without meeting
            ' a null value.
            mySubjectNo = ""

            myContentNo = ""

        End Sub

        ''' <summary>
        ''' CEMailDefaultのコピーを作成します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEMailDefault

            Dim objInfo As New CEMailDefault

            With objInfo
                ' Both values are moved into the new object, so edits to the copy leave this
                ' object unchanged.
                .SubjectNo = Me.SubjectNo
                .ContentNo = Me.ContentNo
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CEMailDefaultクラスオブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEMailDefault) As Boolean
            With objInfo
                ' The subject number is checked first, and a mismatch returns False without
                ' looking at the content number. The comparison is ordinal, so "01" and "1"
                ' differ.
                If Not Me.SubjectNo.Equals(.SubjectNo) Then
                    Return False
                End If

                ' A Nothing argument throws when its members are read, as does a Nothing value in
                ' this object's own properties.
                If Not Me.ContentNo.Equals(.ContentNo) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
