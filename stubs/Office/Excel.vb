' Stand-in for Microsoft.Office.Interop.Excel (the Excel host program through COM). No Excel here:
' the workbooks are real .xlsx files read and written with ClosedXML. Only the members that
' Class_DRANERO_Excel calls; the objects returned by Cells(r, c) and Rows(i) are Range objects
' reached late bound (.Value, .Interior.Color, .RowHeight, .EntireColumn.AutoFit).
Imports System.Globalization
Imports ClosedXML.Excel

Namespace Microsoft.Office.Interop.Excel

   <System.Runtime.InteropServices.CoClass(GetType(ApplicationClass))>
   Public Interface Application
      ReadOnly Property Workbooks As Workbooks
      ReadOnly Property ActiveWorkbook As Workbook
      Property Visible As Boolean
      Property UserControl As Boolean
      Property DisplayAlerts As Boolean
   End Interface

   Public Class ApplicationClass : Implements Application
      Private ReadOnly Wbs As New Workbooks(Me)
      Friend Wb_Actif As Workbook
      Public ReadOnly Property Workbooks As Workbooks Implements Application.Workbooks
         Get
            Return Wbs
         End Get
      End Property
      Public ReadOnly Property ActiveWorkbook As Workbook Implements Application.ActiveWorkbook
         Get
            Return Wb_Actif
         End Get
      End Property
      Public Property Visible As Boolean Implements Application.Visible
      Public Property UserControl As Boolean Implements Application.UserControl
      Public Property DisplayAlerts As Boolean = True Implements Application.DisplayAlerts
   End Class

   Public Class Workbooks
      Private ReadOnly App As ApplicationClass
      Friend Sub New(App As ApplicationClass)
         Me.App = App
      End Sub
      ' Opens the .xlsx file; it becomes the active workbook.
      Public Function Open(Filename As String) As Workbook
         App.Wb_Actif = New Workbook(App, New XLWorkbook(Filename))
         Return App.Wb_Actif
      End Function
   End Class

   Public Class Workbook
      Private ReadOnly App As ApplicationClass
      Friend ReadOnly Xl As XLWorkbook
      Friend Sub New(App As ApplicationClass, Xl As XLWorkbook)
         Me.App = App
         Me.Xl = Xl
      End Sub
      Public ReadOnly Property ActiveSheet As Object
         Get
            Return New Worksheet(If(Xl.Worksheets.FirstOrDefault(Function(w) w.TabActive), Xl.Worksheet(1)))
         End Get
      End Property
      Public ReadOnly Property Sheets As Sheets
         Get
            Return New Sheets(Xl)
         End Get
      End Property
      ' Writes the workbook back to the file it was opened from.
      Public Sub Save()
         Xl.Save()
      End Sub
      ' Closes without saving what Save did not write.
      Public Sub Close()
         Xl.Dispose()
         If App.Wb_Actif Is Me Then App.Wb_Actif = Nothing
      End Sub
   End Class

   Public Class Sheets
      Private ReadOnly Xl As XLWorkbook
      Friend Sub New(Xl As XLWorkbook)
         Me.Xl = Xl
      End Sub
      ' 1-based, as in Excel.
      Default Public ReadOnly Property Item(Index As Object) As Object
         Get
            Return New Worksheet(Xl.Worksheet(CInt(Index)))
         End Get
      End Property
   End Class

   Public Class Worksheet
      Private ReadOnly Ws As IXLWorksheet
      Friend Sub New(Ws As IXLWorksheet)
         Me.Ws = Ws
      End Sub
      Public ReadOnly Property Cells As Range
         Get
            Return New Range(Ws.Range(1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber), False)
         End Get
      End Property
      Public ReadOnly Property Rows As Range
         Get
            Return New Range(Ws.Range(1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber), True)
         End Get
      End Property
      Public ReadOnly Property Shapes As Shapes
         Get
            Return New Shapes(Ws)
         End Get
      End Property
   End Class

   Public Class Range
      Private ReadOnly Rg As IXLRange
      Private ReadOnly Par_Lignes As Boolean
      Friend Sub New(Rg As IXLRange, Par_Lignes As Boolean)
         Me.Rg = Rg
         Me.Par_Lignes = Par_Lignes
      End Sub

      ' Cells(r, c) gives one cell; Rows(i) gives row i. Indexes are 1-based.
      Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
         Get
            If ColumnIndex Is Nothing AndAlso Par_Lignes Then Return New Range(Rg.Row(CInt(RowIndex)).AsRange(), False)
            Return New Range(Rg.Cell(CInt(RowIndex), CInt(ColumnIndex)).AsRange(), False)
         End Get
      End Property

      ' Read: Nothing when empty, else String, Double, Boolean or Date. Written text that starts with
      ' an apostrophe is kept as text without it; other text that reads as a number becomes a number.
      Public Property Value As Object
         Get
            Dim v As XLCellValue = Rg.FirstCell().Value
            Select Case v.Type
               Case XLDataType.Blank : Return Nothing
               Case XLDataType.Text : Return v.GetText()
               Case XLDataType.Number : Return v.GetNumber()
               Case XLDataType.Boolean : Return v.GetBoolean()
               Case XLDataType.DateTime : Return v.GetDateTime()
               Case Else : Return v.ToString()
            End Select
         End Get
         Set(Valeur As Object)
            Dim c As IXLCell = Rg.FirstCell()
            Dim d As Double
            If Valeur Is Nothing OrElse TypeOf Valeur Is DBNull Then
               c.Value = Blank.Value
            ElseIf TypeOf Valeur Is String Then
               Dim s As String = Valeur
               If s.StartsWith("'") Then
                  c.Value = s.Substring(1)
               ElseIf Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
                  c.Value = d
               Else
                  c.Value = s
               End If
            ElseIf TypeOf Valeur Is Boolean Then
               c.Value = CBool(Valeur)
            ElseIf TypeOf Valeur Is Date Then
               c.Value = CDate(Valeur)
            ElseIf IsNumeric(Valeur) Then
               c.Value = CDbl(Valeur)
            Else
               c.Value = Valeur.ToString()
            End If
         End Set
      End Property

      Public ReadOnly Property Interior As Interior
         Get
            Return New Interior(Rg)
         End Get
      End Property

      ' Height in points of the rows of the range.
      Public WriteOnly Property RowHeight As Object
         Set(Valeur As Object)
            For Each r As IXLRangeRow In Rg.Rows()
               r.WorksheetRow().Height = CDbl(Valeur)
            Next
         End Set
      End Property

      Public ReadOnly Property EntireColumn As Range
         Get
            Return New Range(Rg.Worksheet.Range(1, Rg.RangeAddress.FirstAddress.ColumnNumber, XLHelper.MaxRowNumber, Rg.RangeAddress.LastAddress.ColumnNumber), False)
         End Get
      End Property

      ' Fits the width of the used columns of the range to their contents.
      Public Function AutoFit() As Object
         Dim c1 As Integer = Rg.RangeAddress.FirstAddress.ColumnNumber, c2 As Integer = Rg.RangeAddress.LastAddress.ColumnNumber
         For Each col As IXLColumn In Rg.Worksheet.ColumnsUsed()
            If col.ColumnNumber() >= c1 AndAlso col.ColumnNumber() <= c2 Then col.AdjustToContents()
         Next
         Return True
      End Function
   End Class

   Public Class Interior
      Private ReadOnly Rg As IXLRange
      Friend Sub New(Rg As IXLRange)
         Me.Rg = Rg
      End Sub
      ' Win32 colour (&HBBGGRR), as given by ColorTranslator.ToWin32.
      Public WriteOnly Property Color As Object
         Set(Valeur As Object)
            Dim v As Integer = CInt(Valeur)
            Rg.Style.Fill.BackgroundColor = XLColor.FromArgb(v And &HFF, (v >> 8) And &HFF, (v >> 16) And &HFF)
         End Set
      End Property
   End Class

   Public Class Shapes
      Private ReadOnly Ws As IXLWorksheet
      Friend Sub New(Ws As IXLWorksheet)
         Me.Ws = Ws
      End Sub
      ' Embeds the image file at the given place and size in points (the picture is always embedded).
      Public Function AddPicture(Filename As String, LinkToFile As Microsoft.Office.Core.MsoTriState, SaveWithDocument As Microsoft.Office.Core.MsoTriState, Left As Single, Top As Single, Width As Single, Height As Single) As Object
         Return Ws.AddPicture(Filename).MoveTo(CInt(Left * 96 / 72), CInt(Top * 96 / 72)).WithSize(CInt(Width * 96 / 72), CInt(Height * 96 / 72))
      End Function
   End Class

End Namespace
