' Checks a device's Bonjour settings against a Define object. The enable flag is always checked,
' and the Bonjour name is checked only when the device reports Bonjour as enabled. Besides the
' Define check, the name must keep at least one non-whitespace character after ASCII punctuation
' is removed. Results go into the shared Validater.ErrorLists, which is cleared at the start of
' each call, and the Boolean result is false whenever that list is non-empty.
Namespace Define.Valid.DeviceInfoDetail
    Public Class Bonjour
        Inherits Check.CommonCheck

        Public Shared Function Valids( _
        ByVal objCheckObject As DataObjectV62.Device.AdminSetting.Network.CBonjour, _
        ByVal objDefObject As Objects.DeviceInfoDetail.CBonjour) As Boolean

            'エラーリストのクリア
            Validater.ErrorLists.Clear()

            Dim objElementObject As DataObjectV62.Device.AdminSetting.Network.CBonjour = objCheckObject

            'Enable
            If chkDefineItem(objElementObject.Enable, _
                             objDefObject.Enable) = False Then
                '該当項目がDefineに含まれていない場合
                Call setErrorItem(Constant.Fixed.BONJOUR.Enable)
            End If

            If objElementObject.IsEnable Then
                'BonjourName
                If chkDefineItem(objElementObject.BonjourName, _
                                 objDefObject.BonjourName) = False Then
                    '該当項目がDefineに含まれていない場合
                    Call setErrorItem(Constant.Fixed.BONJOUR.BonjourName)
                Else
                    ' The chained Replace calls strip all the ASCII punctuation characters. For
                    ' example, "My-Printer" becomes "MyPrinter" and passes, while "--!!" becomes
                    ' empty and fails.
                    Dim str As String
                    str = objElementObject.BonjourName.Replace("!", "").Replace("""", "").Replace("#", "").Replace("$", "").Replace("%", "")
                    str = str.Replace("&", "").Replace("'", "").Replace("(", "").Replace(")", "").Replace("*", "")
                    str = str.Replace("+", "").Replace(",", "").Replace("\", "").Replace("-", "").Replace(".", "")
                    str = str.Replace("/", "").Replace(":", "").Replace(";", "").Replace("<", "").Replace("=", "")
                    str = str.Replace(">", "").Replace("?", "").Replace("@", "").Replace("[", "").Replace("]", "")
                    str = str.Replace("^", "").Replace("_", "").Replace("`", "").Replace("{", "").Replace("|", "")
                    str = str.Replace("}", "").Replace("~", "")
                    ' Because of Trim, a name made only of punctuation and spaces also fails.
                    If str.Trim() = "" Then
                        '該当項目がDefineに含まれていない場合
                        Dim err As New ErrorListItem()
                        ' The error is built by hand rather than through setErrorItem so that its
                        ' category is BONJOUR and its status is FormatPattern. This marks a bad
                        ' name pattern rather than a Define mismatch.
                        err.ErrorCatecory = Constant.Fixed.CATEGORY.BONJOUR
                        err.ErrorItem_BONJOUR = Constant.Fixed.BONJOUR.BonjourName
                        err.ErrorStatus = Constant.Fixed.ERR_STATUS.FormatPattern
                        Validater.ErrorLists.Add(err)
                    End If
                End If
            End If

            objElementObject = Nothing


            If Validater.ErrorLists.Count > 0 Then

                Return False
            End If

            Return True
        End Function

    End Class

End Namespace
