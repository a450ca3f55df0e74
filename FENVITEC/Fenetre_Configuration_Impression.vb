''' <summary>
''' Edits the logo path and the raisonsociale, address, cp and mentionslegales values kept in the
''' "data" section of data.ini under dir. Load copies the stored values into the controls and fills
''' the captions from the language file at cheminlangue. The validate button writes changed fields
''' back to data.ini, then reloads the shared variables monLogo, monNom, monAdr1 to monAdr3, monCP
''' and monObs from that file. The search button only changes the picture preview, which reaches
''' data.ini only when validate is clicked afterwards.
''' </summary>
Public Class Fenetre_Configuration_Impression

    Private Sub Fenetre_Configuration_Impression_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub Fenetre_Configuration_Impression_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub Fenetre_Configuration_Impression_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ChangerCouleurBouton(boutonAnnul)
        ChangerCouleurBouton(boutonValid)
        ChangerCouleurBouton(boutonRecher)

        Me.Opacity = 100.0

        ' When data.ini is absent, nothing is loaded and the controls keep their designer
        ' contents.
        If System.IO.File.Exists(dir & "\data.ini") Then

            ' A logo is shown only when the key is non-empty and the file it names exists, so a
            ' stale path leaves the picture empty rather than pointing at a missing file.
            If INI.GetIni("data", "logo", dir & "\data.ini") <> "" Then
                If System.IO.File.Exists(INI.GetIni("data", "logo", dir & "\data.ini")) Then
                    pictureLogo.ImageLocation = INI.GetIni("data", "logo", dir & "\data.ini")
                End If
            End If

            ' Each text box is assigned only when the stored value differs, which ends with the
            ' same text as an unconditional copy.
            If INI.GetIni("data", "raisonsociale", dir & "\data.ini") <> textRS.Text Then
                textRS.Text = INI.GetIni("data", "raisonsociale", dir & "\data.ini")
            End If
            If INI.GetIni("data", "adresse1", dir & "\data.ini") <> textAdresse1.Text Then
                textAdresse1.Text = INI.GetIni("data", "adresse1", dir & "\data.ini")
            End If
            If INI.GetIni("data", "adresse2", dir & "\data.ini") <> textAdresse2.Text Then
                textAdresse2.Text = INI.GetIni("data", "adresse2", dir & "\data.ini")
            End If
            If INI.GetIni("data", "adresse3", dir & "\data.ini") <> textAdresse3.Text Then
                textAdresse3.Text = INI.GetIni("data", "adresse3", dir & "\data.ini")
            End If
            If INI.GetIni("data", "cp", dir & "\data.ini") <> textCP.Text Then
                textCP.Text = INI.GetIni("data", "cp", dir & "\data.ini")
            End If
            If INI.GetIni("data", "mentionslegales", dir & "\data.ini") <> textMention.Text Then
                textMention.Text = INI.GetIni("data", "mentionslegales", dir & "\data.ini")
            End If

        End If

        ' Captions are read even without data.ini, from the "configdocu" and "commun" sections,
        ' with " :" or "..." appended.
        Me.Text = INI.GetIni("configdocu", "config", cheminlangue) & " :"
        boutonAnnul.Text = INI.GetIni("commun", "annuler", cheminlangue)
        boutonValid.Text = INI.GetIni("commun", "valider", cheminlangue)
        boutonRecher.Text = INI.GetIni("configdocu", "rechercher", cheminlangue) & "..."
        groupInfoFour.Text = INI.GetIni("configdocu", "entete", cheminlangue) & " :"
        labelLogo.Text = INI.GetIni("configdocu", "logo", cheminlangue) & " :"
        labelAdresse.Text = INI.GetIni("commun", "adresse", cheminlangue) & " :"
        labelRS.Text = INI.GetIni("configdocu", "raison", cheminlangue) & " :"
        groupInfoClient.Text = INI.GetIni("configdocu", "pied", cheminlangue) & " :"
        labelMentions.Text = INI.GetIni("configdocu", "mentions", cheminlangue) & " :"

    End Sub

    ''' <summary>
    ''' Nothing is saved, and no shared variable changes, when data.ini does not exist.
    ''' </summary>
    Private Sub boutonValid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonValid.Click

        If System.IO.File.Exists(dir & "\data.ini") Then

            ' With no logo chosen, ImageLocation is Nothing, which Visual Basic string comparison
            ' treats as equal to an empty key, so nothing is written in that case.
            If INI.GetIni("data", "logo", dir & "\data.ini") <> pictureLogo.ImageLocation Then
                INI.SetIni("data", "logo", pictureLogo.ImageLocation, dir & "\data.ini")
            End If
            If INI.GetIni("data", "raisonsociale", dir & "\data.ini") <> textRS.Text Then
                INI.SetIni("data", "raisonsociale", textRS.Text, dir & "\data.ini")
            End If
            If INI.GetIni("data", "adresse1", dir & "\data.ini") <> textAdresse1.Text Then
                INI.SetIni("data", "adresse1", textAdresse1.Text, dir & "\data.ini")
            End If
            If INI.GetIni("data", "adresse2", dir & "\data.ini") <> textAdresse2.Text Then
                INI.SetIni("data", "adresse2", textAdresse2.Text, dir & "\data.ini")
            End If
            If INI.GetIni("data", "adresse3", dir & "\data.ini") <> textAdresse3.Text Then
                INI.SetIni("data", "adresse3", textAdresse3.Text, dir & "\data.ini")
            End If
            ' Numeric postal code text is stored as typed; any other text clears the stored value
            ' instead, so "75A" over a stored "75001" leaves "" in the file.
            If IsNumeric(textCP.Text) Then
                If INI.GetIni("data", "cp", dir & "\data.ini") <> textCP.Text Then
                    INI.SetIni("data", "cp", textCP.Text, dir & "\data.ini")
                End If
            Else
                ' Empty text against an empty stored value is equal, so no write happens even
                ' though IsNumeric("") is False.
                If INI.GetIni("data", "cp", dir & "\data.ini") <> textCP.Text Then
                    INI.SetIni("data", "cp", "", dir & "\data.ini")
                End If
            End If
            If INI.GetIni("data", "mentionslegales", dir & "\data.ini") <> textMention.Text Then
                INI.SetIni("data", "mentionslegales", textMention.Text, dir & "\data.ini")
            End If

            ' monLogo changes only when the saved path names an existing file; a cleared or
            ' missing logo keeps its previous value, unlike the other variables.
            If INI.GetIni("data", "logo", dir & "\data.ini") <> "" Then
                If System.IO.File.Exists(INI.GetIni("data", "logo", dir & "\data.ini")) Then
                    monLogo = INI.GetIni("data", "logo", dir & "\data.ini")
                End If
            End If

            ' These values are reread from data.ini rather than from the controls, so monCP
            ' receives the cleared value when non-numeric text was rejected.
            If INI.GetIni("data", "raisonsociale", dir & "\data.ini") <> monNom Then
                monNom = INI.GetIni("data", "raisonsociale", dir & "\data.ini")
            End If
            If INI.GetIni("data", "adresse1", dir & "\data.ini") <> monAdr1 Then
                monAdr1 = INI.GetIni("data", "adresse1", dir & "\data.ini")
            End If
            If INI.GetIni("data", "adresse2", dir & "\data.ini") <> monAdr2 Then
                monAdr2 = INI.GetIni("data", "adresse2", dir & "\data.ini")
            End If
            If INI.GetIni("data", "adresse3", dir & "\data.ini") <> monAdr3 Then
                monAdr3 = INI.GetIni("data", "adresse3", dir & "\data.ini")
            End If
            If INI.GetIni("data", "cp", dir & "\data.ini") <> monCP Then
                monCP = INI.GetIni("data", "cp", dir & "\data.ini")
            End If
            If INI.GetIni("data", "mentionslegales", dir & "\data.ini") <> monObs Then
                monObs = INI.GetIni("data", "mentionslegales", dir & "\data.ini")
            End If

        End If

    End Sub

    ''' <summary>
    ''' The dialog opens in dir, and the chosen file only updates the preview; the Exists check
    ''' keeps a nonexistent name out of pictureLogo.
    ''' </summary>
    Private Sub boutonRecher_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonRecher.Click

        choix_logo.InitialDirectory = dir
        If choix_logo.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso System.IO.File.Exists(choix_logo.FileName) Then
            pictureLogo.ImageLocation = choix_logo.FileName
        End If

    End Sub

    Private Sub textCP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textCP.TextChanged

    End Sub

    Private Sub textCP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles textCP.KeyPress

    End Sub
End Class
