''' <summary>
''' Modal dialog that returns OK or Cancel to its caller and asks for a yes/no confirmation before
''' accepting OK when the combo box is left empty. It also re-reads its form and control captions
''' from its resources whenever the runtime raises LanguageChanged. The constructor subscribes to
''' that event and the Disposed handler unsubscribes, so the event no longer references this form
''' after disposal.
''' </summary>
Public Class Dialog_Vérification
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' An empty combo box is still accepted, but only after the user answers Yes.
        If ComboBox_Liste_tenant.Text = "" Then
            ' Answering No leaves the dialog open so the user can fill in the combo box.
            If MsgBox(My.Resources.Vous_n_avez_pas_renseigné_le_n, vbYesNo, "DRANERO-BRASANIX") = vbYes Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Button1 acts as the dialog's cancel path.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Protected Overridable Sub ml_UpdateControls()
        Dim ml_ResourceManager As System.ComponentModel.ComponentResourceManager
        ml_ResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog_Vérification))
        ' "$this.Text" is the designer's resource key for the form's own caption.
        Me.Text = ml_ResourceManager.GetString("$this.Text")
        Me.Button1.Text = ml_ResourceManager.GetString("Button1.Text")
        Me.CheckBox_ne_pas_importer_sans_repere.Text = ml_ResourceManager.GetString("CheckBox_ne_pas_importer_sans_repere.Text")
        Me.CheckBox_Verif_description.Text = ml_ResourceManager.GetString("CheckBox_Verif_description.Text")
        Me.CheckBox_Verif_section.Text = ml_ResourceManager.GetString("CheckBox_Verif_section.Text")
        Me.CheckBox_Verif_type.Text = ml_ResourceManager.GetString("CheckBox_Verif_type.Text")
        Me.Label1.Text = ml_ResourceManager.GetString("Label1.Text")
        Me.Label2.Text = ml_ResourceManager.GetString("Label2.Text")
        Me.Label3.Text = ml_ResourceManager.GetString("Label3.Text")
        Me.Label7.Text = ml_ResourceManager.GetString("Label7.Text")
        Me.OK_Button.Text = ml_ResourceManager.GetString("OK_Button.Text")
    End Sub

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' This is subscribed after InitializeComponent, so the controls exist when the handler
        ' runs.
        AddHandler MlRuntime.MlRuntime.LanguageChanged, AddressOf ml_UpdateControls
    End Sub

    Private Sub Dialog_Vérification_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        RemoveHandler MlRuntime.MlRuntime.LanguageChanged, AddressOf ml_UpdateControls
    End Sub

End Class
