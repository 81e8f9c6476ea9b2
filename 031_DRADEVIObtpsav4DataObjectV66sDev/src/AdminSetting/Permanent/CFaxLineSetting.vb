' Wraps a single CFaxLineNetworkSetting, creates it in the constructor, and passes Copy and Equals
' through to it, so copies get their own nested object rather than sharing one.
Option Explicit On
Option Strict On


Namespace AdminSetting.Permanent
    ''' <summary>Fax回線設定クラス</summary>
    Public Class CFaxLineSetting
#Region "Member"
        Private myNetworkSetting As CFaxLineNetworkSetting
#End Region

#Region "Property"
        Public Property NetworkSetting() As CFaxLineNetworkSetting
            Get
                Return myNetworkSetting
            End Get
            Set(ByVal value As CFaxLineNetworkSetting)
                myNetworkSetting = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Creating the nested object here keeps NetworkSetting non-null. If a caller later
            ' sets it to Nothing, Copy and Equals throw NullReferenceException.
            MyClass.NetworkSetting = New CFaxLineNetworkSetting
        End Sub

        ''' <summary>コピー作成処理</summary>
        ''' <returns>CFaxLineSetting</returns>
        Public Function Copy() As CFaxLineSetting
            Dim result As New CFaxLineSetting
            ' Uses the nested Copy, so changing the copy's mode leaves this instance's mode
            ' untouched.
            result.NetworkSetting = MyClass.NetworkSetting.Copy
            Return result
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
            With objInfo
                ' Resolves to the typed Equals of CFaxLineNetworkSetting because the argument's
                ' static type is that class. objInfo must not be Nothing.
                If MyClass.NetworkSetting.Equals(.NetworkSetting) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
