' Stand-in for the COM class "Scripting.FileSystemObject" (Windows Script Runtime, scrrun.dll), which
' Class_Validation creates late bound with CreateObject. Only FileExists.
Imports System.Runtime.InteropServices

Namespace Scripting
   <ComVisible(True), ProgId("Scripting.FileSystemObject")>
   Public Class FileSystemObject
      Public Function FileExists(FileSpec As String) As Boolean
         Return IO.File.Exists(FileSpec)
      End Function
   End Class
End Namespace
