' Stand-in for Windows' drive table, compiled into the program only when it is not built on
' Windows: My.Computer.FileSystem.Drives lists the system drive C:\ and each letter that subst
' (stubs/cmd.exe) keeps in its table, $SUBST_TABLE or subst.table in the temporary folder.
' Every other member of My.Computer.FileSystem stays Visual Basic's own.
Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem() As DriveTable
            Get
                Return New DriveTable
            End Get
        End Property
    End Class

    Friend Class DriveTable
        Inherits Microsoft.VisualBasic.FileIO.FileSystem

        Public Shadows ReadOnly Property Drives() As ObjectModel.ReadOnlyCollection(Of Drive)
            Get
                Dim table As String = Environment.GetEnvironmentVariable("SUBST_TABLE")
                If table = "" Then table = IO.Path.Combine(IO.Path.GetTempPath, "subst.table")
                Dim list As New List(Of Drive) From {New Drive With {.Name = "C:\"}}
                If IO.File.Exists(table) Then
                    For Each line As String In IO.File.ReadAllLines(table)
                        list.Add(New Drive With {.Name = line.Substring(0, 3)})
                    Next
                End If
                Return list.AsReadOnly
            End Get
        End Property
    End Class

    Friend Class Drive
        Public Name As String
    End Class
End Namespace
