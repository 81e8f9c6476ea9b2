Namespace V20toV63.Admin
End Namespace
