Namespace V20toV64.Admin
End Namespace
