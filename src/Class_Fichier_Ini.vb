' Stores and retrieves settings in an XML document whose path comes from the Myclass_logiciel
' instance, treating each named element as a section and its children as entries. Every method
' loads the file afresh and finds sections with GetElementsByTagName, so same-named elements at
' any depth are matched, and the save methods write the whole document back at once. Single values
' are keyed by child element name, list box entries are stored as children and matched by their
' text, and grid cells are encoded in child names as ROW<row>-<column>. Only
' Verification_Fichier_INI reacts to an unreadable file by removing it; the others show the error
' or let it reach the caller.
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml


Public Class Class_Fichier_Ini

    ''' <summary>
    ''' Supplies the settings file path used by every method; it is created with the class, so each
    ''' Class_Fichier_Ini holds its own instance.
    ''' </summary>
    Public Myclass_logiciel As Class_Logiciel_DRANERO_Brasanix = New Class_Logiciel_DRANERO_Brasanix

    ''' <summary>
    ''' Checks that the settings file parses as XML. On any load failure, including a missing file,
    ''' it tries to delete the file, ignores a failed delete, and calls Verification_Dossier_User on
    ''' a fresh instance rather than on the field.
    ''' </summary>
    Public Sub Verification_Fichier_INI()
        Dim mainDoc As New XmlDocument
        Try
            mainDoc.Load(Myclass_logiciel.Path_myplsbrasanix_ini)
        Catch ex As Exception
            Try
                File.Delete(Myclass_logiciel.Path_myplsbrasanix_ini)
            Catch
            End Try
            Dim verif1 As Class_Logiciel_DRANERO_Brasanix = New Class_Logiciel_DRANERO_Brasanix
            verif1.Verification_Dossier_User()
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Returns the text of the child named Str_Name_Valeur inside the sections named Str_NOEUD. It
    ''' returns an empty string when the file cannot be loaded or no such child exists.
    ''' </summary>
    Public Function Function_Read_Valeur_Fichier_INI_XML(ByVal Str_NOEUD As String, ByVal Str_Name_Valeur As String) As String
        Dim mystring As String = ""
        Dim mainDoc As New XmlDocument
        Try
            mainDoc.Load(Myclass_logiciel.Path_myplsbrasanix_ini)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return mystring
        End Try
        Dim mylst As XmlNodeList = mainDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        Dim i As Integer = 0
        ' Exit For leaves only the inner loop, so every matching section is scanned and the last
        ' match wins: with two sections holding K as x and then as y, the result is y.
        For Each itemlist In mylst
            For Each fils In itemlist.ChildNodes()
                If fils.LocalName = Str_Name_Valeur Then
                    mystring = fils.InnerText
                    Exit For
                End If
            Next
        Next
        Function_Read_Valeur_Fichier_INI_XML = mystring

        Exit Function


    End Function
    ''' <summary>
    ''' Sets one value, creating the section or the entry when absent. Load and save errors are not
    ''' caught here, so they reach the caller.
    ''' </summary>
    Public Sub Function_Save_Valeur_Fichier_INI_XML(ByVal Str_NOEUD As String, ByVal Str_Name_Valeur As String, ByVal Str_Valeur As String)

        Dim mainDoc As New XmlDocument

        mainDoc.Load(Myclass_logiciel.Path_myplsbrasanix_ini)

        Dim mylst As XmlNodeList = mainDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        Dim Trouve As Boolean = False
        If mylst.Count = 0 Then
            Dim node As XmlNode
            node = mainDoc.DocumentElement

            Dim balise As XmlElement
            balise = mainDoc.CreateElement(Str_NOEUD)
            ' Seeds the new section with a newline text node before the entry is appended to it.
            balise.InnerText = vbNewLine
            node.AppendChild(balise)

            ' Re-queries the document so that Item(0) is the section just appended.
            mylst = mainDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
            Dim itemsousbalise2 As XmlElement
            itemsousbalise2 = mainDoc.CreateElement(Str_Name_Valeur)
            itemsousbalise2.InnerText = Str_Valeur
            mylst.Item(0).AppendChild(itemsousbalise2)
            mainDoc.Save(Myclass_logiciel.Path_myplsbrasanix_ini)
        Else
            Dim i As Integer = 0
            ' Every matching section gets the new value, not just the first one.
            For Each itemlist In mylst
                For Each itemsousbalise As XmlElement In itemlist.ChildNodes()
                    If itemsousbalise.LocalName = Str_Name_Valeur Then
                        itemsousbalise.InnerText = Str_Valeur
                        Trouve = True
                        Exit For
                    End If
                Next
            Next
            ' A missing entry is added to the first matching section only.
            If Trouve = False Then
                Dim balise As XmlElement
                balise = mainDoc.CreateElement(Str_Name_Valeur)
                balise.InnerText = Str_Valeur
                mylst.Item(0).AppendChild(balise)
            End If
            mainDoc.Save(Myclass_logiciel.Path_myplsbrasanix_ini)
        End If

    End Sub
    ''' <summary>
    ''' Replaces the section contents with the list box items, kept in list order.
    ''' </summary>
    Public Sub Function_Save_Listbox_Fichier_INI_XML(ByVal Str_NOEUD As String, ByVal MyListBox As ListBox)

        Dim mainDoc As New XmlDocument
        mainDoc.Load(Myclass_logiciel.Path_myplsbrasanix_ini)

        Dim mylst As XmlNodeList = mainDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        ' A missing section is created under the root, as the single-value save does.
        If mylst.Count = 0 Then
            mainDoc.DocumentElement.AppendChild(mainDoc.CreateElement(Str_NOEUD))
            mylst = mainDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        End If
        Dim Trouve As Boolean = False
        Dim i As Integer = 0
        ' RemoveAll empties every matching section, attributes included, but the items are written
        ' into the first section alone, so any other same-named sections end up empty. An empty
        ' list box leaves an empty section.
        For Each itemsousbalise As XmlElement In mylst
            itemsousbalise.RemoveAll()
        Next
        For i = 0 To MyListBox.Items.Count - 1

            ' Each list entry is stored as a DRANERO-VALEUR element. Reading takes every child,
            ' whatever its name.
            Dim balise As XmlElement = mainDoc.CreateElement("DRANERO-VALEUR")
            balise.InnerText = MyListBox.Items(i)
            mylst.Item(0).AppendChild(balise)
        Next
        mainDoc.Save(Myclass_logiciel.Path_myplsbrasanix_ini)

    End Sub
    ''' <summary>
    ''' Clears the list box first, then adds the text of every child of every matching section in
    ''' document order, which mirrors what Function_Save_Listbox_Fichier_INI_XML writes.
    ''' </summary>
    Public Sub Function_Read_Listbox_Fichier_INI_XML(ByVal Str_NOEUD As String, ByRef MyListBox As ListBox)
        MyListBox.Items.Clear()

        Dim mainDoc As New XmlDocument
        mainDoc.Load(Myclass_logiciel.Path_myplsbrasanix_ini)

        Dim mylst As XmlNodeList = mainDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        Dim i As Integer = 0
        For Each itemlist As XmlElement In mylst
            For Each fils In itemlist.ChildNodes()
                MyListBox.Items.Add(fils.InnerText)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Reports whether any child of the sections holds text equal to Str_Name_Valeur. Unlike the
    ''' read function, the second argument is compared with element text rather than element names,
    ''' which fits lists saved from a list box.
    ''' </summary>
    Public Function Function_Bool_Valeur_Fichier_INI_XML(ByVal Str_NOEUD As String, ByVal Str_Name_Valeur As String) As Boolean
        Dim Myreturn As Boolean = False
        Dim mainDoc As New XmlDocument
        Try
            mainDoc.Load(Myclass_logiciel.Path_myplsbrasanix_ini)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Dim mylst As XmlNodeList = mainDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        Dim i As Integer = 0
        For Each itemlist In mylst
            For Each fils In itemlist.ChildNodes()
                If fils.InnerText = Str_Name_Valeur Then
                    Myreturn = True
                    Exit For
                End If
            Next
        Next
        Function_Bool_Valeur_Fichier_INI_XML = Myreturn

        Exit Function

    End Function
    ''' <summary>
    ''' Empties the matching sections, then writes every cell into the first one as its own element
    ''' named from row and column index; for example, row 2 of column 3 becomes ROW2-3. A
    ''' confirmation box follows the save.
    ''' </summary>
    Public Sub Function_Save_DATAGRDIVEIW_Fichier_INI_XML(ByVal Str_NOEUD As String, ByVal MyDatagridview As DataGridView)

        Dim mainDoc As New XmlDocument
        mainDoc.Load(Myclass_logiciel.Path_myplsbrasanix_ini)

        Dim mylst As XmlNodeList = mainDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        ' A missing section is created under the root, as the single-value save does.
        If mylst.Count = 0 Then
            mainDoc.DocumentElement.AppendChild(mainDoc.CreateElement(Str_NOEUD))
            mylst = mainDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        End If
        Dim i As Integer = 0
        For Each itemsousbalise As XmlElement In mylst
            itemsousbalise.RemoveAll()
        Next
        For i = 0 To MyDatagridview.RowCount - 1

            For j = 0 To MyDatagridview.ColumnCount - 1
                Dim balise As XmlElement = mainDoc.CreateElement("ROW" & i & "-" & MyDatagridview.Columns(j).Index)
                balise.InnerText = MyDatagridview.Item(j, i).Value
                mylst.Item(0).AppendChild(balise)

            Next

        Next
        mainDoc.Save(Myclass_logiciel.Path_myplsbrasanix_ini)
        MsgBox("Enregistrement réussi", vbInformation, "DRANERO-BrasaNix")

    End Sub
    ''' <summary>
    ''' Fills the grid from ROW&lt;row&gt;-&lt;column&gt; elements without clearing it first, so
    ''' cells absent from the file keep their current values.
    ''' </summary>
    Public Sub Function_Open_DATAGRDIVEIW_Fichier_INI_XML(ByVal Str_NOEUD As String, ByRef MyDatagridview As DataGridView)

        Dim mainDoc As New XmlDocument
        mainDoc.Load(Myclass_logiciel.Path_myplsbrasanix_ini)

        Dim mylst As XmlNodeList = mainDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        Dim i As Integer = 0
        For Each itemlist As XmlElement In mylst

            For Each itembalise As XmlElement In itemlist.ChildNodes

                Dim mystring_Valeur As String = itembalise.InnerText
                Dim mystring_name As String = itembalise.Name
                Dim mystring_row As String = ""
                Dim mystring_colunm As String = ""

                ' Replace with a start of 1 strips every ROW. Mid then keeps the digits before the
                ' dash, because the zero-based IndexOf equals the needed length: ROW12-0 gives
                ' 12-0, the dash is at 2, and the row is 12.
                mystring_row = Replace(mystring_name, "ROW", "", 1)
                mystring_row = Mid(mystring_row, 1, mystring_row.IndexOf("-"))
                ' Removing the ROW<row>- prefix leaves the column part, 0 in that example.
                mystring_colunm = Replace(mystring_name, "ROW" & mystring_row & "-", "", 1)
                Dim mynumrow As Integer = CInt(mystring_row)
                ' Adds rows until mynumrow is a valid index: with RowCount 1 and row 3, the loop
                ' runs for t from 0 to 2 and adds three rows, giving a count of 4.
                If MyDatagridview.RowCount - 1 < mynumrow Then
                    For t = 0 To mynumrow - MyDatagridview.RowCount
                        MyDatagridview.Rows.Add()
                    Next
                End If
                Dim mynumcolunm As Integer = 0
                Dim non_numeric As Boolean = False

                ' A column part that is not a number is used as a column name instead of an index.
                Try
                    mynumcolunm = CInt(mystring_colunm)
                Catch
                    non_numeric = True
                End Try

                If non_numeric = False Then
                    MyDatagridview.Item(mynumcolunm, mynumrow).Value = mystring_Valeur
                Else
                    MyDatagridview.Item(mystring_colunm, mynumrow).Value = mystring_Valeur
                End If

            Next
        Next

        Exit Sub
    End Sub

End Class
