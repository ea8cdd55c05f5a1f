' Stand-in for Microsoft.Office.Interop.Word (the Word host program through COM). No Word here: a
' document is opened as plain text, Find.Execute replaces text in it and Save writes it back.
Imports System.IO

Namespace Microsoft.Office.Interop.Word

   Public Enum WdAlertLevel
      wdAlertsNone = 0
      wdAlertsMessageBox = -2
      wdAlertsAll = -1
   End Enum

   Public Enum WdReplace
      wdReplaceNone = 0
      wdReplaceOne = 1
      wdReplaceAll = 2
   End Enum

   <System.Runtime.InteropServices.CoClass(GetType(ApplicationClass))>
   Public Interface Application
      ReadOnly Property Documents As Documents
      Property DisplayAlerts As WdAlertLevel
      Sub Quit(Optional ByRef SaveChanges As Object = Nothing, Optional ByRef OriginalFormat As Object = Nothing, Optional ByRef RouteDocument As Object = Nothing)
   End Interface

   Public Class ApplicationClass : Implements Application
      Public ReadOnly Property Documents As New Documents Implements Application.Documents
      Public Property DisplayAlerts As WdAlertLevel = WdAlertLevel.wdAlertsAll Implements Application.DisplayAlerts
      ''' <summary>
      ''' Quit does nothing in this stub and ignores its arguments, unlike Word, which closes the
      ''' application and handles open documents as SaveChanges says.
      ''' </summary>
      Public Sub Quit(Optional ByRef SaveChanges As Object = Nothing, Optional ByRef OriginalFormat As Object = Nothing, Optional ByRef RouteDocument As Object = Nothing) Implements Application.Quit
      End Sub
   End Class

   Public Class Documents
      Public Function Open(ByRef FileName As Object) As Document
         Return New Document(CStr(FileName))
      End Function
   End Class

   Public Class Document
      Private ReadOnly Chemin As String
      Friend Texte As String
      Friend Sub New(Chemin As String)
         Me.Chemin = Chemin
         Texte = File.ReadAllText(Chemin)
      End Sub
      Public ReadOnly Property Content As Range
         Get
            Return New Range(Me)
         End Get
      End Property
      Public Sub Save()
         File.WriteAllText(Chemin, Texte)
      End Sub
      ''' <summary>
      ''' Close does nothing here, unlike Word, which closes the document; changes not written by
      ''' Save stay only in memory.
      ''' </summary>
      Public Sub Close()
      End Sub
   End Class

   Public Class Range
      Private ReadOnly Doc As Document
      Friend Sub New(Doc As Document)
         Me.Doc = Doc
      End Sub
      Public ReadOnly Property Find As Find
         Get
            Return New Find(Doc)
         End Get
      End Property
   End Class

   Public Class Find
      Private ReadOnly Doc As Document
      Friend Sub New(Doc As Document)
         Me.Doc = Doc
      End Sub
      ' True when FindText is in the document; replaces its first or every occurrence as Replace says.
      Public Function Execute(Optional ByRef FindText As Object = Nothing, Optional ByRef ReplaceWith As Object = Nothing, Optional ByRef Replace As Object = Nothing) As Boolean
         Dim s As String = CStr(FindText), p As Integer = Doc.Texte.IndexOf(s, StringComparison.Ordinal)
         If p < 0 Then Return False
         If Replace = WdReplace.wdReplaceAll Then
            Doc.Texte = Doc.Texte.Replace(s, CStr(ReplaceWith))
         ElseIf Replace = WdReplace.wdReplaceOne Then
            Doc.Texte = Doc.Texte.Substring(0, p) & CStr(ReplaceWith) & Doc.Texte.Substring(p + s.Length)
         End If
         Return True
      End Function
   End Class

End Namespace
