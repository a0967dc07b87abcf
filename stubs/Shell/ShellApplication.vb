' Stands in for the Windows shell's automation object (ProgId "Shell.Application", shell32.dll),
' which Mono lacks. CreateObject("shell.application") finds this class by its ProgId (Mono's
' CreateObject looks for a class of the program's assemblies whose ProgId fits). The program asks
' it only for the folder windows open in Explorer (frmPdfImport.InnerClasses.vb, to close those on
' the folder it reopens): here none are known, so the list is empty.
<Runtime.InteropServices.ProgId("Shell.Application")>
Public Class ShellApplication

    ''' <summary>The open folder windows: none here.</summary>
    Public ReadOnly Property Windows As IEnumerable
        Get
            Return New List(Of Object)
        End Get
    End Property

End Class
