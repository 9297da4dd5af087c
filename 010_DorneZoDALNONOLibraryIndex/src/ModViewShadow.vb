' Maps a path spec into the local shadow folder and opens that file through Explorer, or warns the
' user when it is absent.
Option Strict On
Option Explicit On 
Imports System.IO

Module ModViewShadow

    Public Sub ViewShadow(ByVal spec As String)
        Dim SourceFileInfo As System.IO.FileInfo

            Dim Target As String

            Target = spec
            ' Drops spec's first character, so spec must be non-empty; "$/a/b.txt" becomes
            ' SSShadow & "\a\b.txt" after the slash swap on the next line.
            Target = UserProfile.SSShadow & Target.Substring(1, Len(Target) - 1)
            Target = Target.Replace("/", "\")

            'verify the existence of the file
            SourceFileInfo = New FileInfo(Target)
            If SourceFileInfo.Exists Then
                Try
                    Shell("explorer.exe " & Target, AppWinStyle.NormalFocus)
                Catch ex As Exception
                    ' Launch errors reach the caller with the target path added to the message.
                    Throw New Exception(ResTxt.GetString("ERR1007") & vbCrLf & Target & vbCrLf & ex.Message)
                End Try
            Else
                MessageBox.Show("Shadow file does not exist at specified path.", Application.ProductName, MessageBoxButtons.OK, _
              MessageBoxIcon.Warning)
            End If

        End Sub
End Module
