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
