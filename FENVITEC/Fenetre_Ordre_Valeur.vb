''' <summary>
''' A dialog for choosing one of four directions, which it exchanges with the caller through the
''' public integer ordre. Load reads ordre to preselect the matching control and to show one of two
''' side pictures and a preview image; any value outside 1 to 4 displays like 1. Clicking a
''' direction control deselects the other three, swaps the pictures and writes ordre at once. The
''' validate button works out ordre again from the selection state and sets DialogResult to OK.
''' </summary>
Public Class Fenetre_Ordre_Valeur
    ''' <summary>
    ''' Direction code from 1 to 4: 1 is sensHG, 2 sensHD, 3 sensD, 4 sensG. Load reads it, and each
    ''' click handler and the validate button overwrite it, so after OK it holds the chosen code.
    ''' </summary>
    Public ordre As Integer

    Private Sub Fenetre_Ordre_Valeur_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub Fenetre_Ordre_Valeur_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub Fenetre_Ordre_Valeur_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Opacity = 100
        ChangerCouleurBouton(boutonValid)
        ChangerCouleurBouton(sensD)
        ChangerCouleurBouton(sensG)
        ChangerCouleurBouton(sensHD)
        ChangerCouleurBouton(sensHG)
        ' The caption and button text come from the language file at cheminlangue; the title is
        ' read from section "sens" and gets " :" appended.
        Me.Text = INI.GetIni("sens", "titre", cheminlangue) + " :"
        boutonValid.Text = INI.GetIni("commun", "valider", cheminlangue)

        ' Each case matches the display of one MouseClick handler below: PictureBox1 is shown for
        ' codes 2 and 4, PictureBox2 for 1 and 3. Case Else copies code 1's display but does not
        ' change ordre, so with ordre = 0 the sensHG preview appears while ordre stays 0 until a
        ' click or validation sets it.
        Select Case ordre
            Case 1
                sensHG.Selected = True
                sensD.Selected = False
                sensG.Selected = False
                sensHD.Selected = False
                PictureBox1.Visible = False
                PictureBox2.Visible = True
                ' The resource names must match the embedded file names under the FENVITEC prefix. A
                ' missing resource gives Nothing here, and Image.FromStream then throws. The
                ' stream is left open, which Image.FromStream needs for as long as the image is
                ' used.
                pictureApercu.BackgroundImage = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.gaucheH.png"))
            Case 2
                sensHG.Selected = False
                sensD.Selected = False
                sensG.Selected = False
                sensHD.Selected = True
                PictureBox1.Visible = True
                PictureBox2.Visible = False
                pictureApercu.BackgroundImage = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.droiteH.png"))
            Case 4
                sensHG.Selected = False
                sensD.Selected = False
                sensG.Selected = True
                sensHD.Selected = False
                PictureBox1.Visible = True
                PictureBox2.Visible = False
                pictureApercu.BackgroundImage = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.droiteB.png"))
            Case 3
                sensHG.Selected = False
                sensD.Selected = True
                sensG.Selected = False
                sensHD.Selected = False
                PictureBox1.Visible = False
                PictureBox2.Visible = True
                pictureApercu.BackgroundImage = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.gaucheB.png"))
            Case Else
                sensHG.Selected = True
                sensD.Selected = False
                sensG.Selected = False
                sensHD.Selected = False
                PictureBox1.Visible = False
                PictureBox2.Visible = True
                pictureApercu.BackgroundImage = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.gaucheH.png"))
        End Select
    End Sub


    ''' <summary>
    ''' The checks run in sequence and a later match overwrites an earlier one. If several controls
    ''' were selected, the sensHG check wins, and with none selected the result is also 1. Example:
    ''' only sensG selected gives ordre = 4.
    ''' </summary>
    Private Sub boutonValid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles boutonValid.Click
        If (sensD.Selected = False And sensG.Selected = False And sensHD.Selected = False And sensHG.Selected = False) Then
            ordre = 1
        End If
        If sensD.Selected = True Then
            ordre = 3
        End If
        If sensG.Selected = True Then
            ordre = 4
        End If
        If sensHD.Selected = True Then
            ordre = 2
        End If
        If sensHG.Selected = True Then
            ordre = 1
        End If

        ' On a form shown with ShowDialog, setting DialogResult closes it and returns OK. ordre
        ' stays readable on the instance afterwards.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Every direction handler follows one pattern: select the clicked control, clear the other
    ''' three, update both pictures and the preview, then store the code. Because ordre is written
    ''' here, it is already current before validation.
    ''' </summary>
    Private Sub sensHD_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sensHD.MouseClick
        sensHD.Selected = True
        If sensHD.Selected = True Then
            sensD.Selected = False
            sensG.Selected = False
            sensHG.Selected = False
            PictureBox1.Visible = True
            PictureBox2.Visible = False
            pictureApercu.BackgroundImage = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.droiteH.png"))
            ordre = 2
        End If
    End Sub

    ''' <summary>
    ''' Code 4 uses PictureBox1 and the droiteB preview, the same as Load's Case 4; change both
    ''' places together.
    ''' </summary>
    Private Sub sensG_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sensG.MouseClick
        sensG.Selected = True
        If sensG.Selected = True Then
            sensD.Selected = False
            sensHD.Selected = False
            sensHG.Selected = False
            PictureBox1.Visible = True
            PictureBox2.Visible = False
            pictureApercu.BackgroundImage = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.droiteB.png"))
            ordre = 4
        End If
    End Sub

    ''' <summary>
    ''' sensD maps to code 3 with PictureBox2 and the gaucheB preview, matching Load's Case 3 and
    ''' the sensD check in the validate button.
    ''' </summary>
    Private Sub sensD_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sensD.MouseClick
        sensD.Selected = True
        If sensD.Selected = True Then
            sensG.Selected = False
            sensHD.Selected = False
            sensHG.Selected = False
            PictureBox1.Visible = False
            PictureBox2.Visible = True
            pictureApercu.BackgroundImage = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.gaucheB.png"))
            ordre = 3
        End If
    End Sub

    ''' <summary>
    ''' Code 1 here is also the fallback display that Load uses for unknown values.
    ''' </summary>
    Private Sub sensHG_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sensHG.MouseClick
        sensHG.Selected = True
        If sensHG.Selected = True Then
            sensD.Selected = False
            sensG.Selected = False
            sensHD.Selected = False
            PictureBox1.Visible = False
            PictureBox2.Visible = True
            pictureApercu.BackgroundImage = Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("FENVITEC.gaucheH.png"))
            ordre = 1
        End If
    End Sub

    Private Sub sensD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sensD.Click

    End Sub

    Private Sub sensHD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sensHD.Click

    End Sub

End Class
