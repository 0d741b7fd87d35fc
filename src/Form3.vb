''' <summary>
''' Options window for the autostart and icon-animation switches and for the list of watched process
''' names. The list is kept through Lecture_proc, Ajouter_Proc and Effacer_Proc, with Select_Proc,
''' NEW_Proc and Nb_Proc as shared state. Afficher_LV rebuilds the ListView from slots 1 to Nb_Proc
''' after every add or delete. Clicking a row reads its slot into Select_Proc and copies the name
''' into the text box. Delete uses the slot number kept in the row's hidden Id column. Each checkbox
''' saves the settings at once.
''' </summary>
Public Class Form3
    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' If the stored value differs from the designer state, setting Checked raises
        ' CheckedChanged, which saves the settings and calls MAJ_Autostart_with_windows while the
        ' form loads.
        chk_autostart.Checked = My.Settings.b_AutoStart
        chk_autostart.Text = (lang(0))

        chk_icone.Checked = My.Settings.b_anim_icone
        chk_icone.Text = (lang(32))


        GB_Process.Text = (lang(13))

        Afficher_LV()
        btn_ajouter.Text = (lang(9))
        btn_supprimer.Text = (lang(12))
        btn_quitter.Text = (lang(8))
        Label_Process.Text = (lang(31))


    End Sub

    Private Sub Afficher_LV()
        'affichage du listview
        Dim numero As Integer
        Dim i As Integer

        numero = 0
        i = 0

        Try
            With LV_Proc
                ' Clear also removes the columns, so they are added again on every rebuild.
                .Clear()
                .Sorting = Windows.Forms.SortOrder.None
                .View = View.Details

                ' The zero-width column holds the slot number i that later calls use to find the
                ' process.
                .Columns.Add(0).Width = 0
                .Columns(0).Text = "Id"

                .Columns.Add(1).Width = 140
                .Columns(1).Text = "Processus"

                .BeginUpdate()
                For i = 1 To Nb_Proc
                    Call Lecture_proc(i)
                    ' Empty slots are skipped, so the row index numero can fall behind i. For
                    ' example, if only slots 1 and 3 are filled, rows 0 and 1 get Ids "1" and "3".
                    If Select_Proc.Nom <> Nothing Then
                        .Items.Add(i)
                        .Items(numero).SubItems.Add(Select_Proc.Nom)
                        numero = numero + 1
                    End If
                Next
                .EndUpdate()
            End With
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btn_ajouter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ajouter.Click
        Try
            If txt_Proc.Text <> Nothing Then
                NEW_Proc.Nom = txt_Proc.Text
                Ajouter_Proc()
                Afficher_LV()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Selection_ligne()
        ' The Id text is passed as the slot number, so this needs a selected row.
        Call Lecture_proc(LV_Proc.SelectedItems(0).Text)
        txt_Proc.Text = Select_Proc.Nom
    End Sub

    Private Sub btn_supprimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_supprimer.Click
        Try
            If txt_Proc.Text <> Nothing Then
                ' The delete uses the selected row's Id, not the text box contents; the text box
                ' check only gates the action.
                Call Effacer_Proc(LV_Proc.SelectedItems(0).Text)
                Afficher_LV()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LV_Proc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LV_Proc.Click
        Selection_ligne()
    End Sub

    Private Sub LV_Proc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LV_Proc.SelectedIndexChanged

    End Sub

    Private Sub btn_quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_quitter.Click
        Me.Close()
    End Sub
    Private Sub chk_autostart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_autostart.CheckedChanged

        My.Settings.b_AutoStart = chk_autostart.Checked

        My.Settings.Save()
        ' Passes 1 to enable or 0 to disable autostart. The settings are saved both before and
        ' after the call.
        If My.Settings.b_AutoStart Then

            Form1.MAJ_Autostart_with_windows(1)
        Else
            Form1.MAJ_Autostart_with_windows(0)
        End If

        My.Settings.Save()

    End Sub

    Private Sub chk_icone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_icone.Click
        ' The stored flag is toggled directly instead of being read from Checked. The tray icon's
        ' visibility then follows the new value.
        If My.Settings.b_anim_icone = True Then
            My.Settings.b_anim_icone = False
        Else
            My.Settings.b_anim_icone = True
        End If
        My.Settings.Save()
        Form1.ntInc.Visible = My.Settings.b_anim_icone = True
    End Sub


End Class
