Namespace V20toV69.Admin
End Namespace
