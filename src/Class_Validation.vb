Imports System.Text
Imports System.IO
Public Class Class_Validation

#Region "Déclaration des variables"
    ''' <summary>
    ''' clé d'entrer du logiciel 
    ''' </summary>
    ''' <remarks></remarks>
    Private Str_Key_Logiciel As String = "<CLE_LOGICIEL>"
    ''' <summary>
    ''' Clé pour les notes 
    ''' </summary>
    ''' <remarks></remarks>
    Private Str_Key_MAIL As String = "<CLE_MAIL>"
    ''' <summary>
    ''' nombre de jours d'essais 
    ''' </summary>
    ''' <remarks></remarks>
    Private Int_Nombre_de_jour As Integer = 7
    ''' <summary>
    ''' nom du Dll du logiciel 
    ''' </summary>
    ''' <remarks></remarks>
    Private Str_Nom_dll As String = "DRANERO BrasaNix.exe"
    ''' <summary>
    ''' clé de secour 
    ''' </summary>
    ''' <remarks></remarks>
    Private Str_Key_Secour As String = "<CLE_SECOURS>"
    ''' <summary>
    ''' refere le Nom du logiciel sur le site
    ''' </summary>
    ''' <remarks></remarks>
    Private str_nom_logiciel As String = "CarnetCables"

    'Variable
    Private i As Integer
    Private code As String
    Private lect As Char
    Private lettre As Char
    Private cle As Char


    Private Declare Ansi Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" ( _
    ByVal lpRootPathName As String, _
    ByVal lpVolumeNameBuffer As String, _
    ByVal nVolumeNameSize As Integer, _
    ByRef lpVolumeSerialNumber As Integer, _
    ByRef lpMaximumComponentLength As Integer, _
    ByRef lpFileSystemFlags As Integer, _
    ByVal lpFileSystemNameBuffer As String, _
    ByVal nFileSystemNameSize As Integer) _
    As Integer

#End Region


#Region "fonction Boolenne"


    ''' <summary>
    ''' Création date : 06/04/2020
    ''' 
    ''' Fonction qui permet de verifier que la version du logiciel est la derniere 
    ''' Et propose automatiquement de le Mettre à jour 
    ''' </summary>
    ''' <param name="Str_Version"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Function_Verification_Version_OK(Str_Version As String) As Boolean
        Dim Bool_OK As Boolean = True
        Try
            Dim MyClient As New System.Net.WebClient()
            Dim MyrichText As New RichTextBox
            Bool_OK = True
            Try

                Dim Str_url As String = "http://www.editeur-logiciel.example/Applications/Logiciel/" + str_nom_logiciel + "/Version.txt"

                MyrichText.Text = MyClient.DownloadString(Str_url).Replace(Convert.ToChar(10), vbNewLine)
                MyClient.Dispose()

                If Str_Version <> MyrichText.Text Then
                    If MsgBox(My.Resources.Une_nouvelle_version_est_dispo, MsgBoxStyle.YesNo, My.Resources.DRANERO_BrasaNix_Mise_à_jour) = MsgBoxResult.Yes Then
                        System.Diagnostics.Process.Start("http://www.editeur-logiciel.example/Applications/Logiciel/" + str_nom_logiciel + "/DRANERO-BrasaNix-" + str_nom_logiciel + ".zip")
                    End If
                End If


            Catch
            End Try
        Catch

        End Try
        Return Bool_OK
    End Function

    ''' <summary>
    ''' Création date : 06/04/2020
    ''' 
    ''' Function qui test si le logiciel est bloqué (Black_Liste)
    ''' </summary>
    ''' <param name="Str_mail"></param>
    ''' <param name="Str_key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Verification_Logiciel(Str_mail As String, Str_key As String) As Etat_Licence
        Dim Etat_Licence As Etat_Licence = CarnetDWG.Class_Validation.Etat_Licence.Aucune_valeur

        If Function_verification_Black_liste(Str_key, Str_mail) = CarnetDWG.Class_Validation.Etat_Licence.Key_Bloqué Then
            Etat_Licence = CarnetDWG.Class_Validation.Etat_Licence.Key_Bloqué
        Else
            Etat_Licence = CarnetDWG.Class_Validation.Etat_Licence.Key_OK
        End If

        Return Etat_Licence

    End Function


    ''' <summary>
    ''' Creation date: 
    ''' 
    ''' 07/04/2020
    ''' 
    ''' </summary>
    ''' <param name="Str_NOEUD"></param>
    ''' <param name="MyDatagridview"></param>
    ''' <remarks></remarks>
    Public Sub Function_Open_DATAGRDIVEIW_Fichier_INI_XML(Str_NOEUD As String, ByRef MyDatagridview As DataGridView)

        Dim xmlDoc As New Xml.XmlDocument
        Dim DRANERO_BRASANIX As New CarnetDWG.Class_Logiciel_DRANERO_Brasanix


        '
        xmlDoc.Load((DRANERO_BRASANIX.Path_Temp_Licence_XML))

        ' parcourt chaque noeud qui porte le nom Str_NOEUD
        Dim xmlNodeList As Xml.XmlNodeList = xmlDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        Dim varNode As Xml.XmlElement
        Dim Bool_Node As Boolean = False
        Dim i As Integer = 0
        For Each varNode In xmlNodeList
            ' puis chaque noeud enfant
            For Each xnA As Xml.XmlElement In varNode.ChildNodes
                Dim Str_TITRE As String = xnA.InnerText
                Dim Str_Nom_ROW As String = xnA.Name
                Dim Str_Ligne As String = ""
                Dim Str_Colonne As String = ""

                Str_Ligne = Replace(Str_Nom_ROW, "ROW", "")
                Str_Ligne = Mid(Str_Ligne, 1, Str_Ligne.IndexOf("-"))
                Str_Colonne = Replace(Str_Nom_ROW, "ROW" & Str_Ligne & "-", "")

                Dim Int_Index_Ligne As Integer = CInt(Str_Ligne)


                If MyDatagridview.RowCount - 1 < Int_Index_Ligne Then
                    Dim Tot = Int_Index_Ligne - (MyDatagridview.RowCount)
                    For Int_Ajout As Integer = 0 To Tot
                        MyDatagridview.Rows.Add()
                    Next
                End If

                MyDatagridview.Item(Str_Colonne, Int_Index_Ligne).Value = Str_TITRE

            Next
        Next

    End Sub

    ''' <summary>
    ''' Creation date: 
    ''' 
    ''' 07/04/2020
    ''' 
    ''' </summary>
    ''' <param name="Str_NOEUD">REP LIGNE</param>
    ''' <param name="MyListBox">MALISTBOX</param>
    ''' <remarks></remarks>
    Public Sub Function_Read_Listbox_Fichier_XML(Str_NOEUD As String, ByRef MyListBox As ListBox)
        Dim Element_xml As Object
        MyListBox.Items.Clear()
        Dim xmlDoc As New Xml.XmlDocument
        Dim DRANERO_BRASANIX As New CarnetDWG.Class_Logiciel_DRANERO_Brasanix


        '
        xmlDoc.Load((DRANERO_BRASANIX.Path_Temp_Licence_XML))
        Dim xmlNodeList As Xml.XmlNodeList = xmlDoc.DocumentElement.GetElementsByTagName(Str_NOEUD)
        Dim varNode As Xml.XmlElement
        Dim i As Integer = 0
        For Each varNode In xmlNodeList
            ' puis chaque noeud enfant
            For Each Element_xml In varNode.ChildNodes
                MyListBox.Items.Add(Element_xml.InnerText)

            Next
        Next
    End Sub


    ''' <summary>
    ''' Creation date: 
    ''' 
    ''' 07/04/2020
    ''' 
    ''' </summary>
    ''' <param name="Str_Key">Key du logiciel</param>
    ''' <param name="Str_Mail">mail du client</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Function_verification_Black_liste(ByVal Str_Key As String, Str_Mail As String) As Etat_Licence
        Function_verification_Black_liste = Etat_Licence.Key_Bloqué
        Dim MyClient As New System.Net.WebClient()
        Dim Str As String

        Try
            ' download the item from the net (http) and convert the data to string
            Dim Str_url As String = "http://www.editeur-logiciel.example/Applications/BlackListe/" + str_nom_logiciel + "/" + Str_Key + ".DRANERO"

            ' hopefully everything worked.
            Str = MyClient.DownloadString(Str_url).Replace(Convert.ToChar(10), vbNewLine)
            MyClient.Dispose()
        Catch ex As Exception


            'verifie si il est connecté
            ' Page introuvable - car pas de logicticiel bloqué 
            If InStr(ex.Message, "404") Then

                Function_verification_Black_liste = Etat_Licence.Key_OK

                ' test si la MAIL est déjà existente 
                Try
                    ' download the item from the net (http) and convert the data to string
                    Dim Str_url As String = "http://www.editeur-logiciel.example/Applications/INFORMATIONS/" + str_nom_logiciel + "/" + Str_Key + "/" + Str_Mail

                    ' hopefully everything worked.
                    Str = MyClient.DownloadString(Str_url).Replace(Convert.ToChar(10), vbNewLine)
                    MyClient.Dispose()
                Catch
                End Try

            Else
                MsgBox(My.Resources.Impossible_de_se_connecter_au_, MsgBoxStyle.Information, My.Resources.DRANERO_BRASANIX_Connexion_erreur)
                Function_verification_Black_liste = Etat_Licence.Key_Bloqué
            End If
            Exit Function
        End Try

        MsgBox(My.Resources.Votre_logiciel_a_été_bloqué_pa & vbNewLine & vbNewLine & "Message : " & vbNewLine & vbNewLine & Str.ToString(), MsgBoxStyle.Critical, "DRANERO-BRASANIX")

    End Function


    ''' <summary>
    ''' Creation date: 
    ''' 
    ''' 07/04/2020
    ''' 
    ''' </summary>
    ''' <param name="Str_Avis">Note de l'avis  </param>
    ''' <param name="Str_Mail">mail du client </param>
    ''' <remarks></remarks>
    Public Sub Function_donner_avis(ByVal Str_Avis As String, Str_Mail As String)

        Try
            Dim MyClient As New System.Net.WebClient()


            Try
                ' download the item from the net (http) and convert the data to string
                Dim Str As String
                Dim Str_url As String = "http://www.editeur-logiciel.example/Applications/Avis/" + str_nom_logiciel + "/" + Str_Mail + "/" + Replace(Str_Avis, " ", "_")
                Str_url = Replace(Str_url, vbLf, "_")

                Str = MyClient.DownloadString(Str_url).Replace(Convert.ToChar(10), vbNewLine)
                MyClient.Dispose()
            Catch ex As Exception


                ' Page introuvable - l'avis a été reçu
                If InStr(ex.Message, "404") Then
                    MsgBox("Merci d'avoir donnée votre avis", MsgBoxStyle.Information, My.Resources.DRANERO_BrasaNix_Avis_Questions)
                End If
                Exit Sub
            End Try
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creation date: 
    ''' 
    ''' 07/04/2020
    ''' 
    ''' </summary>
    ''' <param name="Str_Mail">mail </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Function_Validation_Mail(Str_Mail As String) As Boolean
        Dim Bool As Boolean = False
        Dim xmlDoc As New Xml.XmlDocument
        Dim DRANERO_BRASANIX As New CarnetDWG.Class_Logiciel_DRANERO_Brasanix


        '
        Try
            xmlDoc.Load((DRANERO_BRASANIX.Path_Temp_Licence_XML))
        Catch ex As Exception
            Str_Mail = False

            Exit Function
        End Try

        Dim xmlNodeList As Xml.XmlNodeList = xmlDoc.DocumentElement.GetElementsByTagName("MAIL")
        Dim varNode
        Dim i As Integer = 0
        For Each varNode In xmlNodeList
            ' puis chaque noeud enfant
            For Each varItem In varNode.ChildNodes
                If varItem.InnerText = Str_Mail Then Bool = True : Exit For
            Next
        Next
        Return Bool
    End Function


    ''' <summary>
    ''' Creation date: 
    ''' 
    ''' 07/04/2020
    ''' 
    ''' </summary>
    ''' <param name="Str_Key">Key du logciel</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Function_Validation_KEY_Logiciel(Str_Key As String) As Boolean
        Dim Bool As Boolean = False
        Dim xmlDoc As New Xml.XmlDocument
        Dim DRANERO_BRASANIX As New CarnetDWG.Class_Logiciel_DRANERO_Brasanix


        '
        Try
            xmlDoc.Load((DRANERO_BRASANIX.Path_Temp_Licence_XML))
        Catch ex As Exception
            Bool = False

            Exit Function
        End Try

        Dim xmlNodeList As Xml.XmlNodeList = xmlDoc.DocumentElement.GetElementsByTagName("LOGICIEL")
        Dim varNode
        Dim i As Integer = 0
        For Each varNode In xmlNodeList
            ' puis chaque noeud enfant
            For Each varItem In varNode.ChildNodes
                If varItem.InnerText = Str_Key Then Bool = True : Exit For
            Next
        Next
        Return Bool
    End Function

    ''' <summary>
    ''' Creation date: 
    ''' 
    ''' 07/04/2020
    ''' 
    ''' </summary>
    ''' <param name="Str_Key_AppliCation">Clé de l'application</param>
    ''' <param name="Str_Date">date active</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Function_Validation_KEY_Application(Str_Key_AppliCation As String, ByRef Str_Date As String) As Boolean
        Dim Bool As Boolean = False
        Dim xmlDoc As New Xml.XmlDocument
        Dim DRANERO_BRASANIX As New CarnetDWG.Class_Logiciel_DRANERO_Brasanix
        Try
            xmlDoc.Load((DRANERO_BRASANIX.Path_Fichier_Licence_XML))
        Catch ex As Exception
            Bool = False

            Exit Function
        End Try

        Dim xmlNodeList As Xml.XmlNodeList = xmlDoc.DocumentElement.GetElementsByTagName(Str_Key_AppliCation)
        Dim varNode
        Dim i As Integer = 0
        For Each varNode In xmlNodeList
            ' puis chaque noeud enfant
            For Each varItem In varNode.ChildNodes
                If varItem.LocalName = "DATE" Then
                    Str_Date = varItem.InnerText
                Else
                    If varItem.LocalName = "VALID" Then
                        If varItem.InnerText.ToString.ToUpper = "TRUE" Then
                            Bool = True
                        Else
                            Bool = False
                        End If
                    End If
                End If
            Next
        Next
        Return Bool
    End Function
#End Region


#Region "Sub"
    Private Sub Function_Save_Valeur_Fichier_Licence(Str_texte As String)
        Dim DRANERO_BRASANIX As New CarnetDWG.Class_Logiciel_DRANERO_Brasanix
        Try
            File.Delete(DRANERO_BRASANIX.Path_Fichier_Licence_XML())
        Catch

        End Try
        Dim oWrite As New StreamWriter(DRANERO_BRASANIX.Path_Fichier_Licence_XML(), True, System.Text.Encoding.Default)
        oWrite.Write(Str_texte)
        oWrite.Close()
        oWrite.Dispose()
    End Sub

    Public Sub Function_Decode_Fichier_Licence_TEMP()
        Dim DRANERO_BRASANIX As New CarnetDWG.Class_Logiciel_DRANERO_Brasanix
        Dim oread As New StreamReader(DRANERO_BRASANIX.Path_Fichier_Licence_XML())
        Dim Str_Fichier_text As String = oread.ReadToEnd()
        oread.Dispose()
        Try
            File.Delete(DRANERO_BRASANIX.Path_Temp_Licence_XML())
        Catch
        End Try

        Dim oWrite As New StreamWriter(DRANERO_BRASANIX.Path_Temp_Licence_XML(), True, System.Text.Encoding.Default)

        oWrite.Write(Str_Fichier_text)
        oWrite.Close()
        oWrite.Dispose()
    End Sub

#End Region


#Region "FOnctions spécifique DRANERO_BRASANIX"

    ''' <summary>
    ''' Function qui permet de décrypter le texte par rapport à une clé
    ''' </summary>
    ''' <param name="texte"></param>
    ''' <param name="str_key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Function_Str_Décoder_texte(texte As String, str_key As String) As String
        code = str_key

        Dim birth As Integer, indice As Integer
        Dim bouclage As String = ""
        If texte.Length <> 0 Or code.Length <> 0 Then
            For birth = 0 To texte.Length - 1
                If indice = code.Length Then
                    indice = 0
                End If
                cle = code.Substring(indice, 1)
                lect = texte.Substring(birth, 1)
                decodage()
                bouclage = bouclage & lettre
                indice = indice + 1
            Next
        End If
        Function_Str_Décoder_texte = bouclage
    End Function


    ''' <summary>
    ''' Function qui permet de crypter le texte par rapport à une clé
    ''' </summary>
    ''' <param name="texte"></param>
    ''' <param name="str_key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Function_Str_Coder_texte(texte As String, str_key As String) As String
        code = str_key

        Dim indice As Integer, birth As Integer
        Dim bouclage As String = ""
        If texte.Length <> 0 Or code.Length <> 0 Then
            For birth = 0 To texte.Length - 1
                'controle de la taille indice
                If indice = code.Length Then
                    indice = 0
                End If
                cle = code.Substring(indice, 1)
                lect = texte.Substring(birth, 1)
                codage()
                bouclage = bouclage & lettre
                indice = indice + 1
            Next
        End If
        Function_Str_Coder_texte = bouclage
    End Function


    ''' <summary>
    ''' Sous programme de codage = caractère + caractère
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub codage()
        i = (Asc(lect) - 1 + (Asc(cle) - 1)) Mod 246
        lettre = Chr(i + 1)
    End Sub
    ''' <summary>
    ''' Sous programme de décodage
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub decodage()
        i = Asc(lect) - 10 - (Asc(cle) - 10)
        convertit()
        lettre = Chr(i + 10)
    End Sub

    Private Sub convertit()
        If i < 0 Then
            i = i + 246
        End If
    End Sub


    ''' <summary>
    ''' Tester si notre fichier existe
    ''' </summary>
    ''' <param name="strPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Function_Bool_File_Existe(ByVal strPath As String) As Boolean
        Dim FileStatus As Object
        FileStatus = CreateObject("Scripting.FileSystemObject")

        If (Not (FileStatus.FileExists(strPath))) Then
            Function_Bool_File_Existe = False
        Else
            Function_Bool_File_Existe = True
        End If
    End Function

    ''' <summary>
    ''' Renvoi l'emplacement de l'executable 
    ''' </summary>
    ''' <returns>chemin sans \</returns>
    Private Function Function_Str_Path_Executable() As String
        ''''  Variable  ''''
        Dim strPath As String, longeur_Path As Integer, short_Path As String
        ''''  FIN Variable  ''''
        ''''  Programme  ''''
        longeur_Path = Directory.GetCurrentDirectory().Length
        short_Path = Directory.GetCurrentDirectory().Remove(0, longeur_Path - 4)
        If short_Path = "\bin" Then
            strPath = Directory.GetCurrentDirectory().Remove(longeur_Path - 4, 4)
            'Renvoi la function
            Function_Str_Path_Executable = strPath
        Else
            strPath = Directory.GetCurrentDirectory()
            'Renvoi la function
            Function_Str_Path_Executable = strPath
        End If
        ''''  FIN Programme  ''''
    End Function

    ''' <summary>
    ''' Function qui permet de récupérer le N° du disque dur 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Function_Str_Numero_Disque_Durs() As String
        Dim computerProperties As System.Net.NetworkInformation.IPGlobalProperties = System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties()
        Dim nics As System.Net.NetworkInformation.NetworkInterface() = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
        Dim Retour As String = String.Empty
        Dim Class_FIchier_ini As New Class_Fichier_Ini()

        Dim adapter As System.Net.NetworkInformation.NetworkInterface
        For Each adapter In nics

            Dim properties As System.Net.NetworkInformation.IPInterfaceProperties = adapter.GetIPProperties()

            'Permet de connaitre le type de carte physique
            Try

                Dim char_Lenght As String = adapter.Description.Length

                Retour = adapter.GetPhysicalAddress.ToString
                'Vérifie dans Le Fichier INI
                If Class_FIchier_ini.Function_Bool_Valeur_Fichier_INI_XML("MAC", Retour) = True Then
                    Return Retour
                End If
                'Enregistre dans Le Fichier INI
                If adapter.NetworkInterfaceType = System.Net.NetworkInformation.NetworkInterfaceType.Ethernet Then
                    Class_FIchier_ini.Function_Save_Valeur_Fichier_INI_XML("MAC", "KEY", Retour)
                    Return Retour
                End If
            Catch ex As Exception

            End Try
        Next
        Class_FIchier_ini.Function_Save_Valeur_Fichier_INI_XML("MAC", "KEY", Retour)

        Return Retour
    End Function

    ''' <summary>
    ''' Créer le code Informatique du 
    ''' </summary>
    ''' <param name="Str_Mail"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Function_Str_MAIL_CRYPTER(Str_Mail As String) As String
        Str_Mail = Str_Mail.ToUpper
        Dim Bouclage_Mail As String = ""
        For i As Integer = 0 To Str_Mail.Length - 1
            Dim Char_Lettre As Char = Mid(Str_Mail, i + 1, 1)
            Dim Valeur As Integer = Asc(Char_Lettre)

            If Valeur > 64 And Valeur < 90 Then
                Bouclage_Mail = Bouclage_Mail & Chr(Asc(Char_Lettre) + 1)
            End If
        Next
        Return Bouclage_Mail
    End Function

    ''' <summary>
    ''' Créer un numero de logiciel en fonction des Disques Durs 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Function_Str_Numero_Logiciel() As String
        Dim Bouclage As String
        Dim Str_serial As String
        Str_serial = Function_Str_Numero_Disque_Durs()
        Function_Str_Numero_Logiciel = ""
        For i As Integer = 0 To 16
            If i = 0 Then i = 1
            If Str_serial.Length >= i Then
                Dim Char_Lettre As Char = Mid(Str_serial, i, 1)

                If IsNumeric(Char_Lettre) Or Char.IsLetter(Char_Lettre) Then
                    Function_Str_Numero_Logiciel = Function_Str_Numero_Logiciel & Char_Lettre
                Else
                    Function_Str_Numero_Logiciel = Function_Str_Numero_Logiciel & Mid(Str_Key_Secour, i, 1)
                End If
            Else
                Function_Str_Numero_Logiciel = Function_Str_Numero_Logiciel & Mid(Str_Key_Secour, i, 1)
            End If
        Next
    End Function

    ''' <summary>
    ''' Valider l'entrée de la KEY
    ''' </summary>
    ''' <param name="str_key">Key à valider</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Function_Bool_Valider_Key(str_key As String) As Boolean

        If str_key = Nothing Then
            str_key = "Erreur"
        End If

        ' Récupère la Key LOGICIEL 
        Dim Str_Numero_Logiciel As String = Function_Str_Numero_Logiciel()
        ' Crypte le Numero Logiciel avec le cryptage de Fabric 
        Dim Str_Cryptage_Fabrication As String = Function_Str_Coder_texte(Str_Numero_Logiciel, "<CLE_FABRICATION>")
        'Crypte la Key Logiciel avec le cryptage Application
        Dim Str_Validation_Logiciel As String = Function_Str_Coder_texte(Str_Cryptage_Fabrication, Str_Key_Logiciel)

        If str_key = Str_Validation_Logiciel Then
            Return True
        Else
            Return False
        End If

    End Function

#End Region

    Public Enum Etat_Licence
        Aucune_valeur = 0
        Key_Bloqué = 1
        Key_OK = 2
    End Enum

End Class
