' Stands in for ZipForge.NET's ComponentAce.Compression.Archiver, which no registry here serves:
' only the types and members that SFXInstaller uses.
Namespace ComponentAce.Compression.Archiver

    Public Enum ErrorCode
        InvalidArchive
        IncorrectPassword
    End Enum

    Public Enum OverwriteMode
        Never
        Always
    End Enum

    Public Enum ProcessOperation
        Extract
    End Enum

    Public Enum ProgressPhase
        Process
    End Enum

    Public Class ArchiverOptions
        Public Property Overwrite As OverwriteMode
    End Class

    Public Class ArchiverException
        Inherits Exception

        Public ReadOnly Property ErrorCode As ErrorCode

        Public Sub New(code As ErrorCode, message As String)
            MyBase.New(message)
            ErrorCode = code
        End Sub
    End Class
End Namespace
