Option Strict On

Imports System.IO
Imports System.Drawing
Imports System.Reflection


''' <summary>
''' Writes embedded bitmaps to temp files and tracks each path so Dispose can delete it.
''' </summary>
Public Class BitmapHandler
    Implements IDisposable

    '------------ Private Variables -----------------------------------
    ' Tracks the temp bitmaps
    Dim files As New ArrayList

    Public Sub Dispose() Implements IDisposable.Dispose

        CleanFiles()

    End Sub

    Public Function CreateFileFromResourceBitmap(ByVal bitmapName As String) As String
        Dim tempFile As String
        Dim bmp As Bitmap
        Dim bmpStream As Stream
        Dim asm As [Assembly]

        ' get a temp path
        tempFile = Path.GetTempFileName()

        ' get the manifest resource stream
        asm = [Assembly].GetAssembly(Me.GetType())
        bmpStream = asm.GetManifestResourceStream(bitmapName)

        ' Create the bitmap
        bmp = New Bitmap(bmpStream)

        Try

            ' save the bitmap as a file
            bmp.Save(tempFile)

            ' add temp file to collection
            files.Add(tempFile)

            ' return the file
            Return tempFile
        Catch Except As Exception
            ' An empty string signals a failed save. Only successfully saved paths are tracked for
            ' deletion.
            Return ""
        Finally
            ' clean up
            bmp.Dispose()
            asm = Nothing
            bmpStream.Close()
            bmpStream = Nothing
        End Try
    End Function

    Function CleanFiles() As Boolean
        While files.Count > 0
            Try
                ' delete temp bitmap
                Dim tempFile As String = CType(files(0), String)
                File.Delete(tempFile)
                ' The entry is removed in both branches, so the loop ends even when a delete
                ' throws.
                files.RemoveAt(0)
            Catch
                files.RemoveAt(0)
            End Try
        End While
    End Function

End Class
