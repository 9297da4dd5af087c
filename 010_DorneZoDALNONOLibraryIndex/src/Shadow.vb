Option Strict On
Option Explicit On 
Imports System.IO

Module shadow
    Public Function verify_shadow(ByVal filename As String) As Boolean
        Dim originTarget As String
        Dim SourceFileInfo As FileInfo
        'this function is to verify existence of file

        'if filename is ""empty string then just return false 
        If filename.Trim = String.Empty Then
            ' Blank or whitespace-only names return False before Substring, which would throw on
            ' an empty name.
            verify_shadow = False
            Exit Function

        End If

        ' Builds the same path as ViewShadow: first character dropped, rest appended to SSShadow,
        ' slashes turned into backslashes.
        originTarget = UserProfile.SSShadow & filename.Substring(1, Len(filename) - 1)
        originTarget = originTarget.Replace("/", "\")
        SourceFileInfo = New FileInfo(originTarget)
        If SourceFileInfo.Exists Then
            verify_shadow = True
            Exit Function
        Else
            verify_shadow = False
            Exit Function
        End If
    End Function
End Module
