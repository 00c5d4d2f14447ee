Imports System.IO
Imports System.Reflection

''' <summary>
''' The host takes icon lists as file names, so embedded bitmaps are written to files in the temp
''' folder. Dispose removes every file written.
''' </summary>
Public Class BitmapHandler
    Implements IDisposable

    Dim mFiles As New List(Of String)

    ''' <summary>
    ''' Writes the embedded resource of that name to a file and returns the file's path.
    ''' </summary>
    Public Function CreateFileFromResourceBitmap(ByVal sResourceName As String) As String
        Dim thisAssembly As Assembly = Assembly.GetAssembly(Me.GetType())
        Dim sFileName As String = Path.Combine(Path.GetTempPath(), sResourceName)

        Using oResource As Stream = thisAssembly.GetManifestResourceStream(sResourceName)
            Using oFile As FileStream = File.Create(sFileName)
                oResource.CopyTo(oFile)
            End Using
        End Using
        mFiles.Add(sFileName)

        Return sFileName
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each sFileName As String In mFiles
            If File.Exists(sFileName) Then File.Delete(sFileName)
        Next
        mFiles.Clear()
    End Sub
End Class
