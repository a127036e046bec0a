Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
''' <summary>
''' Maps drive-letter paths to network share paths through the Windows networking API in mpr.dll.
''' </summary>
Module Pathing
    ' Do not change the capitalization
    ' of the following API declaration statement
    Declare Unicode Function WNetGetConnection Lib "mpr.dll" Alias "WNetGetConnection" (ByVal localName As String, ByVal remoteName As System.Text.StringBuilder, ByRef length As Integer) As Integer
    ''' <summary>
    ''' Only a path starting with a letter and a colon is looked up. Any other path, or a drive for
    ''' which WNetGetConnection does not return 0, comes back unchanged. The 512-character buffer
    ''' capacity is passed by reference as the length limit. A Nothing path throws at the Length
    ''' check.
    ''' </summary>
    Public Function GetUNCPath2(ByVal originalPath As String) As String
        ' create a StringBuilder that will hold
        ' the returned UNC path
        Dim remoteName As New System.Text.StringBuilder(512)
        ' get the name size
        Dim nameSize As Integer = remoteName.Capacity
        ' check that the drive letter is a-z or A-Z

        If originalPath.Length >= 2 AndAlso originalPath(1) = ":"c AndAlso ((originalPath(0) >= "a"c AndAlso originalPath(0) <= "z"c) OrElse (originalPath(0) >= "A"c AndAlso originalPath(0) <= "Z"c)) Then
            ' make sure the path has a drive
            ' letter and get the UNC path
            If WNetGetConnection(originalPath.Substring(0, 2), remoteName, nameSize) = 0 Then
                ' get the root of the passed path
                Dim root As String = System.IO.Path.GetPathRoot(originalPath)
                ' cut off the root of the passed path
                Dim relativePath As String = System.IO.Path.GetFullPath(originalPath).Substring(root.Length)
                ' trim the UNC path returned from WNetGetConnection
                ' and add the relative path
                Return remoteName.ToString().Trim().TrimEnd("\"c) & "\" & relativePath.TrimStart("\"c)
            End If
        End If
        ' return the original path
        ' if the path was local
        ' no drive letter or UNC can't be found
        ' for the passed path
        Return originalPath
    End Function
End Module
