' Reads the file version resource of the assembly holding this code, returning either its four
' version numbers joined by dots or its comments text.
Option Compare Text

Module Utils

    Function GetVersion() As String
        Dim lFileVersion As FileVersionInfo = FileVersionInfo.GetVersionInfo _
        (System.Reflection.Assembly.GetExecutingAssembly.Location)

        Return lFileVersion.FileMajorPart & "." _
        & lFileVersion.FileMinorPart & "." _
        & lFileVersion.FileBuildPart & "." _
        & lFileVersion.FilePrivatePart
    End Function
    Function GetComments() As String
        Dim lFileVersion As FileVersionInfo = FileVersionInfo.GetVersionInfo _
(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Return lFileVersion.Comments
    End Function
End Module
