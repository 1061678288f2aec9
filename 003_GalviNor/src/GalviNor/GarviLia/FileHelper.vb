' Collects the paths of files that match a pattern in a folder and, when requested, in its
' subfolders, walking them with an explicit stack instead of recursion; the last subfolder pushed
' is visited first.
Imports System.IO

Namespace GalviNor.GarviLia
Public Class FileHelper
    Public Shared Function GetFilesRecursive(initial As String, Optional searchPattern As String = "*.*", Optional includeSubFolders As Boolean = False) As List(Of String)
        Dim result As List(Of String) = New List(Of String)()
        Dim stack As Stack(Of String) = New Stack(Of String)()
        stack.Push(initial)

        While (stack.Count > 0)
            Dim dir As String = stack.Pop()

            ' A folder whose listing throws, such as one denied access, is skipped silently and
            ' the walk goes on with the rest.
            Try
                result.AddRange(Directory.GetFiles(dir, searchPattern))

                If includeSubFolders Then
                    For Each dirName As String In Directory.GetDirectories(dir)
                        stack.Push(dirName)
                    Next dirName
                End If

            Catch ex As Exception
            End Try
        End While

        Return result
    End Function
End Class
End Namespace
