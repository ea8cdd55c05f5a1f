''' <summary>
''' Modal dialog that shows a combo box filled from a Teigha drawing database and returns OK or
''' Cancel through DialogResult. The caller should call Load_DB before showing it. The constructor
''' subscribes ml_UpdateControls to the runtime's LanguageChanged event, and Disposed unsubscribes
''' it.
''' </summary>
Public Class Dialog_Liste_bloc

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' The helper object writes into ComboBox1 and is disposed when the Using block ends.
    ''' </summary>
    Public Sub Load_DB(ByVal MyDatabase As Teigha.DatabaseServices.Database)
        Using Class_Outils_Carnet_Cables As New Class_Outils_Carnet_Cables()
            Class_Outils_Carnet_Cables.Liste_Blocks_BD_dans_ComboBox(Me.ComboBox1, MyDatabase)
        End Using
    End Sub

    ''' <summary>
    ''' Updates all localizable strings in the dialog.
    ''' </summary>
    Protected Overridable Sub ml_UpdateControls()
        ' The resource manager is keyed on this dialog's type, so each text comes from this form's
        ' resources.
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dialog_Liste_bloc))
        Me.Text = resources.GetString("$this.Text")
        Me.Cancel_Button.Text = resources.GetString("Cancel_Button.Text")
        Me.Label_message.Text = resources.GetString("Label7.Text")
        Me.OK_Button.Text = resources.GetString("OK_Button.Text")
    End Sub


    Public Sub New()
        ' Lorsque le framework initialise un formulaire, un appel à   InitializeComponent() est requis
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler MlRuntime.MlRuntime.LanguageChanged, AddressOf ml_UpdateControls

    End Sub

    Private Sub Dialog_Liste_bloc_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        ' Without this, the event would keep the disposed dialog alive and update its controls.
        RemoveHandler MlRuntime.MlRuntime.LanguageChanged, AddressOf ml_UpdateControls
    End Sub

    Private Sub Dialog_Liste_bloc_Load(sender As Object, e As System.EventArgs) Handles Me.Load

    End Sub

End Class
