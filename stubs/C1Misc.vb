' Stand-ins for ComponentOne C1.Win.C1Ribbon (the form base), C1.Win.C1Input (button, drop-down box)
' and C1.C1Zip (zip reading, handed on to System.IO.Compression); no package served here provides
' them. Only the members the program calls.
Imports System.IO
Imports System.IO.Compression

Namespace Global.C1.Win.C1Ribbon
    Public Class C1RibbonForm
        Inherits Form
    End Class
End Namespace

Namespace Global.C1.Win.C1Input
    Public Enum VisualStyle
        Custom
        System
        Office2007Blue
    End Enum

    Public Class C1Button
        Inherits Button
        Public Property VisualStyleBaseStyle As VisualStyle
    End Class

    ''' <summary>A text box with a drop-down list; Value is its text.</summary>
    Public Class C1DropDownControl
        Inherits ComboBox
        Public Property Value As Object
            Get
                Return Text
            End Get
            Set(ByVal value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property
    End Class
End Namespace

Namespace Global.C1.C1Zip
    Public Class C1ZipEntry
        Public Property FileName As String
    End Class

    Public Class C1ZipEntryCollection
        Inherits List(Of C1ZipEntry)
        Friend ZipFile As String

        ''' <summary>Extracts entry i beside the archive, overwriting a file of that name.</summary>
        Public Sub Extract(ByVal index As Integer)
            Using archive As ZipArchive = ZipFile_Open()
                Dim entry As ZipArchiveEntry = archive.Entries(index)
                Using source As Stream = entry.Open(), target As FileStream = File.Create(Path.Combine(Path.GetDirectoryName(Path.GetFullPath(ZipFile)), entry.FullName))
                    source.CopyTo(target)
                End Using
            End Using
        End Sub

        Friend Function ZipFile_Open() As ZipArchive
            Return New ZipArchive(File.OpenRead(ZipFile), ZipArchiveMode.Read)
        End Function
    End Class

    Public Class C1ZipFile
        Public ReadOnly Property Entries As New C1ZipEntryCollection

        Public Sub Open(ByVal fileName As String)
            Entries.Clear()
            Entries.ZipFile = fileName
            Using archive As ZipArchive = Entries.ZipFile_Open()
                For Each entry As ZipArchiveEntry In archive.Entries
                    Entries.Add(New C1ZipEntry With {.FileName = entry.FullName})
                Next
            End Using
        End Sub
    End Class
End Namespace
