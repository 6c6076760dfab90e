' Exposes the directory of the running assembly, recomputed from its location on every read.
Namespace Common

Partial Class Paths

    Dim _ProgramPath As String

    Friend Shared ReadOnly Property ProgramPath() As String
        Get
            Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        End Get
    End Property

End Class

End Namespace
