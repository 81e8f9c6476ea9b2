' Wraps one graphic input profile ID string as an XML type. Copy produces an independent instance,
' and Equals compares the ID as text.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 入力プロファイル（グラフィック）設定
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CInputGraphicProfile
        ''' <summary>
        ''' Starts empty so that ProfileID.Equals works on a new instance.
        ''' </summary>
        Private myProfileID As String = ""

        ' プロファイルID
        Public Property ProfileID() As String
            Get
                Return myProfileID
            End Get
            Set(ByVal Value As String)
                myProfileID = Value
            End Set
        End Property
        ''' <summary>
        ''' copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CInputGraphicProfile
            Dim objInfo As New CInputGraphicProfile

            With objInfo
                .ProfileID = Me.ProfileID
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInputGraphicProfile) As Boolean
            With objInfo

                ' Case-sensitive match: "A1" and "a1" are unequal. A Nothing argument raises
                ' NullReferenceException when .ProfileID is read.
                If Not ProfileID.Equals(.ProfileID) = True Then
                    Return False
                End If
                Return True
            End With
        End Function
    End Class
End Namespace
