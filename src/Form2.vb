''' <summary>
''' Dialog for choosing the hour and minute of one of two scheduled actions, picked by
''' My.Settings.choix_Change_HHMM (1 uses the Screen times, 2 uses the Power times), so that setting
''' must be set before the form opens. Load fills the two up-down lists with "00"–"23" and "00"–"59"
''' and shows the stored time. Validate writes the time back and sets that action's flag to True.
''' Cancel sets the flag to False. Both then save the settings and rebuild Form1's menu.
''' </summary>
Public Class Form2
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Hide()
        'init 24 premiers items 00 à 23
        DUD_H.Items.Clear()
        For i As Integer = 0 To 23
            DUD_H.Items.Add(Format(i, "00"))
        Next
        'init 60 premiers items 00 à 59
        DUD_M.Items.Clear()
        For i As Integer = 0 To 59
            DUD_M.Items.Add(Format(i, "00"))
        Next

        'load des variables
        With My.Settings
            ' If choix_Change_HHMM is neither 1 nor 2, the label and both times keep their
            ' designer values.
            Select Case .choix_Change_HHMM
                Case 1
                    lbl_Monitor_off.Text = (lang(23))
                    DUD_H.Text = .choix_Screen_HH
                    DUD_M.Text = .choix_Screen_MM

                Case 2
                    lbl_Monitor_off.Text = (lang(24))
                    DUD_H.Text = .choix_Power_HH
                    DUD_M.Text = .choix_Power_MM
            End Select
        End With

        btn_Annuler.Text = (lang(7))
        btn_Valider.Text = (lang(8))
        Me.Show()

    End Sub

    Private Sub btn_Valider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Valider.Click
        With My.Settings
            ' For example, with choix_Change_HHMM = 2 and "06"/"30" shown, Power becomes 06:30 and
            ' the power action is switched on.
            Select Case .choix_Change_HHMM
                Case 1
                    .choix_Screen_HH = DUD_H.Text
                    .choix_Screen_MM = DUD_M.Text
                    .b_action_ecran_prog = True
                Case 2
                    .choix_Power_HH = DUD_H.Text
                    .choix_Power_MM = DUD_M.Text
                    .b_action_power_prog = True
            End Select

            .Save()
        End With
        ' The menu is rebuilt only after Save so that it shows the new flag and time.
        Form1.Mise_A_Jour_Menu()
        Me.Close()
    End Sub

    Private Sub btn_Annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Annuler.Click
        With My.Settings
            Select Case .choix_Change_HHMM
                Case 1
                    ' Cancel switches the scheduled action off instead of only closing, so leaving
                    ' with Annuler disarms a schedule set earlier.
                    .b_action_ecran_prog = False

                Case 2
                    .b_action_power_prog = False
            End Select

            .Save()
        End With
        Form1.Mise_A_Jour_Menu()
        Me.Close()
    End Sub

End Class
