' Keeps default field values for a new request between runs, in FastTrackDefaults.dat inside a
' DorneZo\<product name> folder under the user's local application data folder. SaveDefaults
' copies six values into the shared NewRequest and writes the whole structure with
' BinaryFormatter; LoadDefaults reads it back and replaces NewRequest. Both create the folder when
' it is missing, and a binder makes reading accept only RequestInfo.
Imports System.IO
Imports System.Runtime.Serialization
Imports DorneZo.General

Imports System.Runtime.Serialization.Formatters.Binary
Module defaults
    ''' <summary>
    ''' Accepts only RequestInfo, matched by full type name; the assembly name is not compared. Any
    ''' other name the formatter asks it to bind throws SerializationException, which LoadDefaults'
    ''' Catch shows to the user.
    ''' </summary>
    Private NotInheritable Class RequestInfoBinder
        Inherits SerializationBinder

        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            If typeName = GetType(RequestInfo).FullName Then
                Return GetType(RequestInfo)
            End If
            Throw New SerializationException("Unexpected type in defaults file: " + typeName)
        End Function
    End Class

    Public Sub LoadDefaults()
        Try
            ' Load the persistent program settings
            Dim saveTo As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            Dim defaultsPath As String = String.Empty

            saveTo += "\DorneZo\" + Application.ProductName

            Dim dirInfo As New IO.DirectoryInfo(saveTo)
            If Not dirInfo.Exists Then
                dirInfo.Create()
            End If

            defaultsPath = saveTo + "\FastTrackDefaults.dat"

            Dim fInfo As New System.IO.FileInfo(defaultsPath)
            Dim stream As FileStream
            Dim formatter As BinaryFormatter
            ' With no saved file, NewRequest is left as it was.
            If fInfo.Exists Then
                stream = New FileStream(defaultsPath, FileMode.Open)
                Using stream
                    formatter = New BinaryFormatter()
                    formatter.Binder = New RequestInfoBinder()
                    ' Replaces every field of NewRequest, not just the six that SaveDefaults sets.
                    ' If Deserialize throws, the assignment never happens and NewRequest keeps its
                    ' prior value.
                    NewRequest = CType(formatter.Deserialize(stream), RequestInfo)
                    stream.Close()
                End Using
            End If
        Catch eX As Exception
            ' Errors are shown in a message box and not rethrown.
            MessageBox.Show("Load Defaults: " + eX.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike LoadDefaults, this has no Catch: any IO or serialization error reaches the caller,
    ''' possibly after the six fields have already been changed in NewRequest.
    ''' </summary>
    Public Sub SaveDefaults(ByVal project As String, ByVal component As String, ByVal phase As String, ByVal platform As String, ByVal type As String, ByVal severity As String)
        Dim defaultsPath = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        Dim directory As DirectoryInfo
        Dim fInfo As FileInfo
        Dim defaults As String = String.Empty
        Dim formatter As BinaryFormatter
        Dim fStream As FileStream

        defaultsPath += "\DorneZo\" + Application.ProductName
        Try
            directory = New DirectoryInfo(defaultsPath)
            If directory.Exists = False Then
                directory.Create()
            End If

            defaults = defaultsPath + "\FastTrackDefaults.dat"

            NewRequest.project = project
            NewRequest.component = component
            NewRequest.phase = phase
            NewRequest.platform = platform
            NewRequest.type = type
            NewRequest.severity = severity

            fInfo = New FileInfo(defaults)

            ' Truncate empties the existing file so no old bytes remain past the new data; Create
            ' makes the file when it is absent.
            If fInfo.Exists = True Then
                fStream = New FileStream(defaults, FileMode.Truncate)
                formatter = New BinaryFormatter()
                formatter.Serialize(fStream, NewRequest)
                fStream.Close()
                fStream = Nothing
                formatter = Nothing
            Else
                fStream = New FileStream(defaults, FileMode.Create)
                formatter = New BinaryFormatter()
                formatter.Serialize(fStream, NewRequest)
                fStream.Close()
                fStream = Nothing
                formatter = Nothing
            End If

        Finally
            directory = Nothing
        End Try
    End Sub
End Module
