Imports System.IO
Imports System.Reflection

Namespace Global.WebtelDownload.Core.Extensions

    ''' <summary>Loads the updater's extensions.</summary>
    Public NotInheritable Class Manager

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Loads each assembly file named in assemblyFiles (relative names are taken from the
        ''' program folder) and adds one instance of every public, creatable class in it that
        ''' implements IExtension. A file that is missing or can't be loaded is skipped.
        ''' </summary>
        Public Shared Sub LoadAssembly(ByVal extensions As List(Of IExtension), ByVal assemblyFiles As IEnumerable(Of String))
            For Each fileName As String In assemblyFiles
                Dim fullName As String = If(Path.IsPathRooted(fileName), fileName, Path.Combine(Application.StartupPath, fileName))
                If Not File.Exists(fullName) Then Continue For
                Dim asm As Assembly
                Try
                    asm = Assembly.LoadFrom(fullName)
                Catch ex As Exception
                    Continue For
                End Try
                For Each t As Type In asm.GetExportedTypes()
                    If GetType(IExtension).IsAssignableFrom(t) AndAlso t.IsClass AndAlso Not t.IsAbstract AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing Then
                        extensions.Add(CType(Activator.CreateInstance(t), IExtension))
                    End If
                Next
            Next
        End Sub
    End Class
End Namespace
