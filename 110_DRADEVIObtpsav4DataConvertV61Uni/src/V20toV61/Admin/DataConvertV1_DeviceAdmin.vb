Namespace V20toV61.Admin
End Namespace
