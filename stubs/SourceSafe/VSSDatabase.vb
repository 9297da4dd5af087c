' Stand-in for the SourceSafe automation library (SourceSafeTypeLib), with the members VSSLoader
' calls. The database is the plain-text file "database.txt" in the folder of the srcsafe.ini that
' Open is given (the ini itself is not read). One record a line, fields separated by tabs; empty
' lines and lines starting with # are skipped. Dates are written yyyy-MM-dd HH:mm:ss.
'   user      <name>  <password>
'   version   <file spec>  <number>  <user>  <date>  <label or empty>  <comment>
'   checkout  <file spec>  <user>  <date>  <version>  <comment>
' A file spec is $/project[/subproject...]/file: each file is known by its versions, and each
' folder of its spec is a project. Versions are answered newest (highest number) first.
Imports System.IO
Imports System.Globalization

Namespace Global.SourceSafeTypeLib

    Friend Enum VSSItemType
        VSSITEM_PROJECT = 0
        VSSITEM_FILE = 1
    End Enum

    Friend Class VSSDatabase
        Private root As VSSItem

        ''' <summary>Reads the database beside the ini; a user or password it does not hold is refused.</summary>
        Public Sub Open(ByVal SrcSafeIni As String, ByVal Username As String, ByVal Password As String)
            Dim loggedIn As Boolean = False
            Dim items As New Dictionary(Of String, VSSItem)(StringComparer.OrdinalIgnoreCase)
            items.Add("$/", New VSSItem("$/", VSSItemType.VSSITEM_PROJECT))
            For Each line As String In File.ReadAllLines(Path.Combine(Path.GetDirectoryName(SrcSafeIni), "database.txt"))
                If line.Trim = String.Empty OrElse line.StartsWith("#") Then Continue For
                Dim f() As String = line.Split(ControlChars.Tab)
                Select Case f(0)
                    Case "user"
                        If String.Compare(f(1), Username, True) = 0 And f(2) = Password Then loggedIn = True
                    Case "version"
                        Item(items, f(1), VSSItemType.VSSITEM_FILE).Versions.Add(New VSSVersion(CInt(f(2)), f(3), ReadDate(f(4)), f(5), f(6)))
                    Case "checkout"
                        Item(items, f(1), VSSItemType.VSSITEM_FILE).Checkouts.Add(New VSSCheckout(f(2), ReadDate(f(3)), CInt(f(4)), f(5)))
                End Select
            Next
            If Not loggedIn Then Throw New Exception("Invalid SourceSafe user name or password.")
            For Each file As VSSItem In items.Values
                file.Versions.Sort(Function(a, b) b.VersionNumber.CompareTo(a.VersionNumber))
            Next
            root = items("$/")
        End Sub

        ''' <summary>Only the root project, "$/", is asked for.</summary>
        Public ReadOnly Property VSSItem(ByVal Spec As String) As VSSItem
            Get
                If Spec = "$/" Then Return root
                Throw New Exception("SourceSafe item not found: " & Spec)
            End Get
        End Property

        Private Shared Function ReadDate(ByVal text As String) As Date
            Return Date.ParseExact(text, "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End Function

        ''' <summary>The item of that spec, made with the projects above it when new.</summary>
        Private Shared Function Item(ByVal items As Dictionary(Of String, VSSItem), ByVal spec As String, ByVal type As VSSItemType) As VSSItem
            If Not items.ContainsKey(spec) Then
                Dim cut As Integer = spec.LastIndexOf("/"c)
                Dim parent As VSSItem = Item(items, If(cut <= 1, "$/", spec.Substring(0, cut)), VSSItemType.VSSITEM_PROJECT)
                items.Add(spec, New VSSItem(spec, type))
                parent.Items.Add(items(spec))
            End If
            Return items(spec)
        End Function
    End Class

    Friend Class VSSItem
        Public ReadOnly Spec As String
        Public ReadOnly Type As VSSItemType
        Public ReadOnly Items As New List(Of VSSItem)
        Public ReadOnly Versions As New List(Of VSSVersion)
        Public ReadOnly Checkouts As New List(Of VSSCheckout)

        Public Sub New(ByVal spec As String, ByVal type As VSSItemType)
            Me.Spec = spec
            Me.Type = type
        End Sub
    End Class

    Friend Class VSSVersion
        Public ReadOnly VersionNumber As Integer
        Public ReadOnly Username As String
        Public ReadOnly [Date] As Date
        Public ReadOnly Label As String
        Public ReadOnly Comment As String

        Public Sub New(ByVal number As Integer, ByVal user As String, ByVal changed As Date, ByVal label As String, ByVal comment As String)
            VersionNumber = number
            Username = user
            [Date] = changed
            Me.Label = label
            Me.Comment = comment
        End Sub
    End Class

    Friend Class VSSCheckout
        Public ReadOnly Username As String
        Public ReadOnly [Date] As Date
        Public ReadOnly VersionNumber As Integer
        Public ReadOnly Comment As String

        Public Sub New(ByVal user As String, ByVal changed As Date, ByVal number As Integer, ByVal comment As String)
            Username = user
            [Date] = changed
            VersionNumber = number
            Me.Comment = comment
        End Sub
    End Class

End Namespace
