Public Class WebUI

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
        ' The fields are copied into cBot only on OK, so Cancel leaves them unchanged apart from
        ' the domain trimmed in Load.
        cBot.Domain = TxtBxDomain.Text
        cBot.Path = TxtBxPath.Text
        cBot.UserName = TxtBxUser.Text
        cBot.Passwd = TxtBxPwd.Text
        ' The list holds only "HTTP"; with no selection the protocol read from the file is kept.
        cBot.Proto = If(ComboBoxProtocol.SelectedItem, cBot.Proto)
        cBot.SaveBotSettings()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub WebUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim d As String = If(cBot.Domain, "")
        If d.ToLower.StartsWith("http://") Then
            d = d.Substring(7)
        End If
        ' Stored back even if the dialog is later cancelled.
        cBot.Domain = d
        TxtBxDomain.Text = d
        TxtBxPath.Text = cBot.Path
        TxtBxUser.Text = cBot.UserName
        TxtBxPwd.Text = cBot.Passwd
        ComboBoxProtocol.SelectedItem = cBot.Proto
    End Sub

    Private Sub BtnClr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClr.Click
        ' Clears only the options box, which this dialog never copies into cBot.
        TxtBxOptions.Text = ""
    End Sub
End Class
