' Holds no values at all: it is an empty settings object marked for XML serialization that still
' offers the same Copy and Equals pair as the other interface setting classes, so callers can
' treat it like them.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    '/// <summary>
    '/// <para>IEEE1394 クラス定義</para>
    '/// <para>テーブルオブジェクト</para>
    '/// <para>作成日 2006/07/20</para>
    '/// </summary>
    <XmlType(Namespace:="DataObjectV50.Device.AdminSetting.InterfaceSetting")> _
    Public Class CIEEE1394

#Region "Constructors"

        '/// <summary>
        '/// コンストラクタ
        '/// </summary>
        Public Sub New()
        End Sub

#End Region

#Region "public function"


        ''' <summary>
        ''' Gives back a new, separate instance; with no fields there is nothing to carry over.
        ''' </summary>
        Public Overloads Function Copy() As CIEEE1394
            Dim myCopyInstance As CIEEE1394

            myCopyInstance = New CIEEE1394()
            With myCopyInstance
                ' テーブルから取得した順に設定してください
            End With
            Return myCopyInstance
        End Function


        ''' <summary>
        ''' With no fields that could differ, the result is True for whatever argument is passed.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIEEE1394) As Boolean

            With objInfo
                ' テーブルから取得した順に設定してください

                Return True
            End With
        End Function

#End Region

    End Class
End Namespace
