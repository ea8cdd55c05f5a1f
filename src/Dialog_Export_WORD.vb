''' <summary>
''' Lets the user browse for a Word file and keeps the chosen path in TextBox_lien_WORD, so a caller
''' can read it after the dialog closes with OK or Cancel.
''' </summary>
Public Class Dialog_Export_WORD

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The text box changes only when the picker is confirmed, so cancelling keeps any earlier
        ' path.
        If OpenFileDialog_WORD.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBox_lien_WORD.Text = OpenFileDialog_WORD.FileName
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
        ' This exit reports OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Dialog_Export_WORD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
