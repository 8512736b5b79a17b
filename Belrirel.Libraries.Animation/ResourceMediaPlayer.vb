Imports System.IO
Imports System.Windows

''' <summary>
''' A media element cannot open a sound built into an assembly as a resource, so the resource is
''' copied to a file of its own first.
''' </summary>
Public Class ResourceMediaPlayer

    ''' <summary>
    ''' Copies the resource at a relative pack URI such as "/Assembly;component/Sounds/Ding.wav" to
    ''' a new file in the temporary folder, keeping its extension, and returns the file's URI.
    ''' </summary>
    Public Function WriteResourceFileToTemp(resourceUri As Uri) As Uri
        Dim tempFileName As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & Path.GetExtension(resourceUri.OriginalString))
        Using resourceStream As Stream = Application.GetResourceStream(resourceUri).Stream,
              fileStream As FileStream = File.Create(tempFileName)
            resourceStream.CopyTo(fileStream)
        End Using
        Return New Uri(tempFileName)
    End Function

End Class
