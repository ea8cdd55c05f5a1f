' Stand-in for Microsoft.Office.Core (office.dll): only the enum that Shapes.AddPicture takes.
Namespace Microsoft.Office.Core
   Public Enum MsoTriState
      msoFalse = 0
      msoCTrue = 1
      msoTrue = -1
   End Enum
End Namespace
