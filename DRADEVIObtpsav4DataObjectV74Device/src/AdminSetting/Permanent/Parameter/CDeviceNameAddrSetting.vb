Option Explicit On

Namespace AdminSetting.Permanent.Parameter


    ''' <summary>
    '''   アドレス帳登録 - 登録・変更 - 登録：デバイス名情報
    ''' </summary>
    Public Class CDeviceNameAddrSetting

        ''' <summary>1. Device Name</summary>
        Private myName As String = ""
        ''' <summary>
        ''' Name and address are plain text with no format check.
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>2. Device Address</summary>
        Private myAddress As String = ""
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal value As String)
                myAddress = value
            End Set
        End Property

#Region " コンストラクタとデストラクタ "


        ''' <summary>
        '''     初期化
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region " メソッド "

        ''' <summary>
        '''     このオブジェクトの内容を別のオブジェクトにコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CDeviceNameAddrSetting

            Dim objInfo As New CDeviceNameAddrSetting

            With objInfo
                .Name = Name
                .Address = Address
            End With

            Return objInfo
        End Function

        ''' <summary>
        '''     プロパティ比較
        ''' </summary>
        ''' <returns>プロパティが一致するか否か</returns>
        Public Overloads Function Equals(ByVal objInfo As CDeviceNameAddrSetting) As Boolean

            ' objInfo must not be Nothing. Both values are compared ordinally and
            ' case-sensitively, so names that differ only in case count as different.
            With objInfo
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If
            End With
            Return True

        End Function

#End Region

    End Class

End Namespace
