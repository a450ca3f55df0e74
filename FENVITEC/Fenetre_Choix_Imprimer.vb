''' <summary>
''' A print-options dialog: the second constructor receives a file kind and enables or disables the
''' option checkboxes to suit it, and checkVal_CheckedChanged applies the same rules each time the
''' values box is toggled. Load sets button colours and fills every caption from the language file.
''' On validation, the six checkbox states are copied into the owning window held in fen, which the
''' caller must set before the user clicks the validate button.
''' </summary>
Public Class Fenetre_Choix_Imprimer

    ''' <summary>
    ''' Set only by the second constructor; with the parameterless one it keeps the enum's default
    ''' value, and checkVal_CheckedChanged branches on it.
    ''' </summary>
    Private type As Module_Variables_Globales.typeFichier
    ''' <summary>
    ''' boutonValid_Click writes the chosen options through this reference, so it has to be assigned
    ''' before validation.
    ''' </summary>
    Public fen As Fenetre_Principale

    Private Sub Fenetre_Choix_Imprimer_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub

    Private Sub Fenetre_Choix_Imprimer_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub Fenetre_Choix_Imprimer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ChangerCouleurBouton(Me.boutonValid)
        ChangerCouleurBouton(Me.boutonAnnul)
        Me.Opacity = 100

        'Changement de langue
        Me.boutonAnnul.Text = GetIni("commun", "annuler", cheminlangue)
        ' Captions come from the "commun" and "impression" sections of the language file at
        ' cheminlangue; checkbox and marque labels get a trailing period.
        Me.boutonValid.Text = GetIni("commun", "valider", cheminlangue)
        Me.checkComm.Text = GetIni("impression", "commentaires", cheminlangue) & "."
        Me.checkVal.Text = GetIni("impression", "valeurs", cheminlangue) & "."
        Me.checkNonVal.Text = GetIni("impression", "nonvaleurs", cheminlangue) & "."
        Me.checkSpa.Text = GetIni("commun", "representationspatiale", cheminlangue) & "."
        Me.checkTemp.Text = GetIni("commun", "representationtemporelle", cheminlangue) & "."
        Me.boxmarque.Text = GetIni("impression", "marque", cheminlangue) & "."
    End Sub


    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

    End Sub
    Public Sub New(ByVal typ As Module_Variables_Globales.typeFichier)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        If typ = typeFichier.Cartographie Then
            ' Cartography: the temporal option is never offered, and comments and non-values are
            ' usable only while values is checked, starting from the designer's checked state.
            Me.checkTemp.Enabled = False
            If Me.checkVal.Checked = True Then
                Me.checkComm.Enabled = True
                Me.checkNonVal.Enabled = True
            Else
                Me.checkComm.Enabled = False
                Me.checkNonVal.Enabled = False
            End If
        ElseIf typ = typeFichier.Temporel Then
            ' Temporal: comments follow the values box, while non-values stays disabled either
            ' way.
            If Me.checkVal.Checked = True Then
                Me.checkComm.Enabled = True
                Me.checkNonVal.Enabled = False
            Else : Me.checkComm.Enabled = False
                Me.checkNonVal.Enabled = False
            End If
        ElseIf typ = typeFichier.Uniformite Then
            ' Uniformity: temporal and non-values are forced off, and values and comments are
            ' locked, leaving only spatial and marque free.
            Me.checkTemp.Checked = False
            Me.checkTemp.Enabled = False
            Me.checkNonVal.Checked = False
            Me.checkNonVal.Enabled = False
            Me.checkVal.Enabled = False
            Me.checkComm.Enabled = False
        End If
        ' Stored last so checkVal_CheckedChanged can reapply the rules for this kind.
        Me.type = typ
    End Sub


    Private Sub checkStat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkStat.CheckedChanged

    End Sub

    ''' <summary>
    ''' Unlike the constructor, unchecking values here also clears the dependent boxes. Example: in
    ''' cartography with values, comments and non-values all checked, unchecking values sets
    ''' comments and non-values to False and disables them, so validation sends comm=False and
    ''' nonval=False.
    ''' </summary>
    Private Sub checkVal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkVal.CheckedChanged
        If Me.type = typeFichier.Cartographie Then
            Me.checkTemp.Enabled = False
            If Me.checkVal.Checked = True Then
                Me.checkComm.Enabled = True
                Me.checkNonVal.Enabled = True
            Else
                Me.checkComm.Checked = False
                Me.checkNonVal.Checked = False
                Me.checkComm.Enabled = False
                Me.checkNonVal.Enabled = False
            End If
        ElseIf Me.type = typeFichier.Temporel Then
            If Me.checkVal.Checked = True Then
                Me.checkComm.Enabled = True
                Me.checkNonVal.Enabled = False
            Else : Me.checkComm.Checked = False
                Me.checkComm.Enabled = False
                Me.checkNonVal.Enabled = False
                Me.checkNonVal.Checked = False
            End If
        ElseIf Me.type = typeFichier.Uniformite Then
            Me.checkTemp.Checked = False
            Me.checkTemp.Enabled = False
            Me.checkNonVal.Checked = False
            Me.checkNonVal.Enabled = False
            Me.checkVal.Enabled = False
            Me.checkComm.Enabled = False
        End If
    End Sub

    Private Sub checkNonVal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkNonVal.CheckedChanged

    End Sub

    Private Sub checkSpa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkSpa.CheckedChanged

    End Sub

    Private Sub boutonValid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonValid.Click
        With Me.fen
            ' Each field receives the current Checked state as-is; disabled boxes pass on whatever
            ' state they still hold.
            .vale = Me.checkVal.Checked
            .comm = Me.checkComm.Checked
            .nonval = Me.checkNonVal.Checked
            .spa = Me.checkSpa.Checked
            .temp = Me.checkTemp.Checked
            .marque = Me.boxmarque.Checked
        End With
    End Sub
End Class
