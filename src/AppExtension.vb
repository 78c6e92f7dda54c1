Namespace AppExtension
End Namespace
