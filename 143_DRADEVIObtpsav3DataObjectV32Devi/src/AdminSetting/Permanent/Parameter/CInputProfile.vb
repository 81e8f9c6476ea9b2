' Groups the text, photo and graphic input profile objects into one XML-serializable setting. Each
' child is created along with the instance, so it is non-Nothing on a fresh object. Copy asks each
' child for its own copy. Equals delegates to each child's typed Equals in text, photo, graphic
' order and stops at the first child that differs.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 入力プロファイル設定
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CInputProfile
        ''' <summary>
        ''' Created eagerly so Copy and Equals can call into the children without a null check;
        ''' assigning through the property replaces the instance.
        ''' </summary>
        Private myInputTextProfile As New CInputTextProfile
        Private myInputPhotoProfile As New CInputPhototProfile
        Private myInputGraphicProfile As New CInputGraphicProfile
        ' テキスト
        Public Property InputTextProfile() As CInputTextProfile
            Get
                Return myInputTextProfile
            End Get
            Set(ByVal Value As CInputTextProfile)
                myInputTextProfile = Value
            End Set
        End Property

        ' フォト
        Public Property InputPhotoProfile() As CInputPhototProfile
            Get
                Return myInputPhotoProfile
            End Get
            Set(ByVal Value As CInputPhototProfile)
                myInputPhotoProfile = Value
            End Set
        End Property

        ' グラフィック
        Public Property InputGraphicProfile() As CInputGraphicProfile
            Get
                Return myInputGraphicProfile
            End Get
            Set(ByVal Value As CInputGraphicProfile)
                myInputGraphicProfile = Value
            End Set
        End Property
        ''' <summary>
        '''  copy
        ''' </summary>
        ''' <returns>コピーインスタンス</returns>
        Public Function Copy() As CInputProfile
            Dim objInfo As New CInputProfile

            With objInfo
                ' Calling each child's Copy, rather than assigning the reference, keeps the two
                ' objects independent: changing objInfo.InputTextProfile.ProfileID later leaves Me
                ' untouched.
                .InputTextProfile = Me.InputTextProfile.Copy
                .InputPhotoProfile = Me.InputPhotoProfile.Copy
                .InputGraphicProfile = Me.InputGraphicProfile.Copy
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' equals
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInputProfile) As Boolean
            With objInfo
                ' Each call resolves to the child's typed Equals overload, which compares its
                ' ProfileID. For example, equal text IDs but photo IDs "P1" and "P2" return False
                ' at the second test, and the graphic check is skipped.
                If Not InputTextProfile.Equals(.InputTextProfile) = True Then
                    Return False
                End If
                If Not InputPhotoProfile.Equals(.InputPhotoProfile) = True Then
                    Return False
                End If
                If Not InputGraphicProfile.Equals(.InputGraphicProfile) = True Then
                    Return False
                End If
                Return True
            End With
        End Function
    End Class
End Namespace
