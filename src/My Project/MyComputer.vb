' Stand-in for one member of the Visual Basic run-time for Mono: there,
' My.Computer.FileSystem.DeleteFile(file, UIOption, RecycleOption) calls DeleteDirectory and throws
' DirectoryNotFoundException. My.Computer.FileSystem is shadowed by FileSystemStandIn, whose
' DeleteFile hands on to Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile, which works; the other
' members that the program calls hand on to the run-time's own My.Computer.FileSystem.
Namespace My

    Partial Friend Class MyComputer
        Private ReadOnly fileSystemStandIn As New FileSystemStandIn(MyBase.FileSystem)

        Public Shadows ReadOnly Property FileSystem() As FileSystemStandIn
            Get
                Return fileSystemStandIn
            End Get
        End Property
    End Class

    Friend Class FileSystemStandIn
        Private ReadOnly runtime As Global.Microsoft.VisualBasic.MyServices.FileSystemProxy

        Public Sub New(ByVal runtime As Global.Microsoft.VisualBasic.MyServices.FileSystemProxy)
            Me.runtime = runtime
        End Sub

        Public Sub DeleteFile(ByVal file As String, ByVal showUI As FileIO.UIOption, ByVal recycle As FileIO.RecycleOption)
            Global.Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(file, showUI, recycle)
        End Sub

        Public Function ReadAllText(ByVal file As String) As String
            Return runtime.ReadAllText(file)
        End Function

        Public ReadOnly Property SpecialDirectories() As Global.Microsoft.VisualBasic.MyServices.SpecialDirectoriesProxy
            Get
                Return runtime.SpecialDirectories
            End Get
        End Property
    End Class
End Namespace
