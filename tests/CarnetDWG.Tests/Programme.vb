Imports System.Threading

''' <summary>
''' Les fenêtres du programme vivent sur un seul fil STA, comme dans le programme lancé ; les tests
''' y font passer leurs actions. Chaque boîte de message reçoit la réponse que le test a prévue et
''' son texte est gardé dans Messages.
''' </summary>
Public Module Programme
    Private Relais As Control
    Public Reponse_MsgBox As DialogResult = DialogResult.OK
    Public ReadOnly Messages As New List(Of String)

    Public Sub Sur_UI(action As Action)
        If Relais Is Nothing Then
            Dim pret As New ManualResetEvent(False)
            Dim fil As New Thread(Sub()
                                      Relais = New Control
                                      Relais.CreateControl()
                                      Dim minuteur As New System.Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
                                      AddHandler minuteur.Tick, AddressOf Repondre_MsgBox
                                      pret.Set()
                                      Application.Run()
                                  End Sub)
            fil.SetApartmentState(ApartmentState.STA)
            fil.IsBackground = True
            fil.Start()
            pret.WaitOne()
            AddHandler AppDomain.CurrentDomain.DomainUnload, Sub() Relais.Invoke(Sub() Application.ExitThread())
        End If
        Dim erreur As Exception = Nothing
        Relais.Invoke(Sub()
                          Try
                              action()
                          Catch ex As Exception
                              erreur = ex
                          End Try
                      End Sub)
        If erreur IsNot Nothing Then Throw New Exception(erreur.ToString, erreur)
    End Sub

    Private Sub Repondre_MsgBox(sender As Object, e As EventArgs)
        For Each boite As Form In Application.OpenForms.Cast(Of Form).ToList
            If boite.GetType.Name = "MessageBoxForm" Then
                Messages.Add(String.Join(" ", boite.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(c) c.FieldType Is GetType(String)).Select(Function(c) CStr(c.GetValue(boite)))))
                boite.DialogResult = Reponse_MsgBox
            End If
        Next
    End Sub

    ''' <summary>
    ''' La fenêtre principale, instance par défaut comme au lancement, après son chargement.
    ''' </summary>
    Public Function Fenetre() As CarnetDWG.Form_DRANERO_BrasaNix
        Dim f As CarnetDWG.Form_DRANERO_BrasaNix = Nothing
        Sur_UI(Sub()
                   f = CarnetDWG.My.MyProject.Forms.Form_DRANERO_BrasaNix
                   If Not f.Visible Then f.Show()
               End Sub)
        Return f
    End Function
End Module

''' <summary>
''' Outils communs des tests sur les dessins.
''' </summary>
Public Module Dessins
    ''' <summary>
    ''' Copie d'un dessin de tests/data dans un dossier temporaire propre au test.
    ''' </summary>
    Public Function Copie(ByVal Str_nom As String) As String
        Dim Str_dossier As String = IO.Path.Combine(IO.Path.GetTempPath(), "CarnetDWG-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(Str_dossier)
        Dim Str_fichier As String = IO.Path.Combine(Str_dossier, Str_nom)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", Str_nom), Str_fichier)
        Return Str_fichier
    End Function

    ''' <summary>
    ''' Ouvre le dessin dans la fenêtre principale comme le fait son menu Ouvrir.
    ''' </summary>
    Public Function Ouvrir(ByVal Str_fichier As String) As CarnetDWG.Form_DRANERO_BrasaNix
        Dim f = Fenetre()
        Sur_UI(Sub()
                   f.OpenFileDialog_DWG.FileName = Str_fichier
                   f.Ouvrir_dessin(True)
               End Sub)
        Return f
    End Function

    ''' <summary>
    ''' Champ privé de la fenêtre principale (drapeaux d'état).
    ''' </summary>
    Public Function Champ(ByVal f As Object, ByVal Str_nom As String) As Object
        Return f.GetType.GetField(Str_nom, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    Public Sub Changer_champ(ByVal f As Object, ByVal Str_nom As String, ByVal Valeur As Object)
        f.GetType.GetField(Str_nom, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, Valeur)
    End Sub

    ''' <summary>
    ''' Noms des blocs posés dans l'espace objet d'un dessin lu du disque.
    ''' </summary>
    Public Function Blocs_poses(ByVal Str_fichier As String) As List(Of String)
        Dim Liste As New List(Of String)
        Using db As New Teigha.DatabaseServices.Database(False, True)
            db.ReadDwgFile(Str_fichier, Teigha.DatabaseServices.FileOpenMode.OpenForReadAndAllShare, False, "")
            Using Trans = db.TransactionManager.StartTransaction
                Dim BTR As Teigha.DatabaseServices.BlockTableRecord = Trans.GetObject(db.CurrentSpaceId, Teigha.DatabaseServices.OpenMode.ForRead)
                For Each Id As Teigha.DatabaseServices.ObjectId In BTR
                    Dim Objet = Trans.GetObject(Id, Teigha.DatabaseServices.OpenMode.ForRead)
                    If TypeOf Objet Is Teigha.DatabaseServices.BlockReference Then Liste.Add(CType(Objet, Teigha.DatabaseServices.BlockReference).Name)
                Next
            End Using
        End Using
        Return Liste
    End Function
End Module
