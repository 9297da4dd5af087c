Option Explicit On 

Module GeneralFunctions

    Function ParseArgument(ByVal argument As String) As Integer

        Dim iWkflow As Integer = 1
        Dim iArg As Integer

        ' -1 is returned when the argument is neither an integer nor an existing .ftr shortcut.
        iArg = -1

        Try
            iWkflow = Convert.ToInt32(argument)
            If IsNumeric(iWkflow) Then
                iArg = iWkflow
                Exit Try
            End If
        Catch
            ' A non-integer argument is tried as a shortcut path; the extension check is
            ' case-sensitive.
            Dim rToolShortCut As New System.IO.FileInfo(argument)

            If rToolShortCut.Exists Then
                If rToolShortCut.Extension = ".ftr" Then
                    Using shortcutReader As System.IO.StreamReader = rToolShortCut.OpenText
                        UserProfile.Server = shortcutReader.ReadLine  'read server name from shortcut abd store it in the profile
                        UserProfile.Database = shortcutReader.ReadLine  'read database name from shortcut abd store it in the profile
                        ' Server and database are already stored here; a non-numeric third line throws
                        ' to the caller.
                        iWkflow = Convert.ToInt32(shortcutReader.ReadLine)  'read workflow from shortcut abd store it in the profile
                        iArg = iWkflow
                        Exit Try
                    End Using
                End If
            End If
        End Try

        Return iArg

    End Function


End Module
