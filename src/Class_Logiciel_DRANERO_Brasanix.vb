Imports System.IO

''' <summary>
''' Every path comes from two folders: the user's application data folder for working files and the
''' Modeles folder beside the program for default copies.
''' </summary>
Public Class Class_Logiciel_DRANERO_Brasanix

    ''' <summary>
    ''' Dossier du logiciel dans les données d'application de l'utilisateur. Les fichiers par
    ''' défaut livrés avec le logiciel sont dans le sous-dossier Modeles du programme.
    ''' </summary>
    Public ReadOnly Property Path_Dossier_User As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\DRANERO-BrasaNix\"
    ''' <summary>
    ''' Resolved from the running assembly's location, so it follows wherever the program is
    ''' installed.
    ''' </summary>
    Private ReadOnly Path_Dossier_Modeles As String = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location) & "\Modeles\"

    Public ReadOnly Property Path_myplsbrasanix_ini As String
        Get
            ' Path_Dossier_User ends with a backslash, so each property only appends a file name;
            ' the value is rebuilt on every read.
            Return Path_Dossier_User & "myplsbrasanix.ini"
        End Get
    End Property
    Public ReadOnly Property Path_Temp_Licence_XML As String
        Get
            Return Path_Dossier_User & "Licence_TEMP.xml"
        End Get
    End Property
    Public ReadOnly Property Path_Fichier_Licence_XML As String
        Get
            Return Path_Dossier_User & "Licence.xml"
        End Get
    End Property
    Public ReadOnly Property Path_MES_MODELS As String
        Get
            Return Path_Dossier_User & "MES_MODELES.dwg"
        End Get
    End Property
    Public ReadOnly Property Path_Nomenclature_Modele_DWG As String
        Get
            Return Path_Dossier_User & "Nomenclature_Modele.dwg"
        End Get
    End Property
    Public ReadOnly Property Path_Nomenclature_Modele_Excel As String
        Get
            Return Path_Dossier_User & "Nomenclature_Modele.xlsx"
        End Get
    End Property
    Public ReadOnly Property Path_Carnet_cables_Modele_Excel As String
        Get
            Return Path_Dossier_User & "Carnet_cables_Modele.xlsx"
        End Get
    End Property
    Public ReadOnly Property Path_Carnet_Cables_SAVE_DRANERO_EXCEL As String
        Get
            Return Path_Dossier_User & "Carnet_cables_SAVE_DRANERO.xlsx"
        End Get
    End Property

    ''' <summary>
    ''' Crée le dossier de l'utilisateur et y copie les fichiers par défaut qui manquent.
    ''' </summary>
    Public Sub Verification_Dossier_User()
        ' Does nothing when the folder exists and creates missing parent folders.
        Directory.CreateDirectory(Path_Dossier_User)
        ' Without a Modeles folder the user folder is created but left as it is.
        If Not Directory.Exists(Path_Dossier_Modeles) Then Exit Sub
        For Each Str_fichier As String In Directory.GetFiles(Path_Dossier_Modeles)
            Dim Str_destination As String = Path_Dossier_User & Path.GetFileName(Str_fichier)
            ' Existing files are never overwritten, so files the user changed are kept and only
            ' missing defaults are restored.
            If Not File.Exists(Str_destination) Then File.Copy(Str_fichier, Str_destination)
        Next
    End Sub

End Class
