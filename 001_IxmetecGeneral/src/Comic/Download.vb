' Names why a download failed: the user cancelled, a general failure, or the file already exists.
Namespace Comic
Public Class Download
    Public Enum FailReason
        UserCancelled
        GeneralFailure
        AlreadyExists
    End Enum
End Class
End Namespace
