Imports System
Imports System.Math


Public Class Fenetre_Non_Valeur
    ' ========================================================
    '   OBJET : permet de renseigner les valeur de remplacement pour les valeurs non renseigner
    '       de la fonction calcul
    '   D.D. --
    '   D.M. 01/04/09
    ' ========================================================

    ' ==================
    '   VARIABLES
    ' ==================

    ' ===============
    '   OBJET
    ' ===============
    Public tab(10000) As Double
    Public tabNonVal(10000) As Double 'tableau de même dimension pour les valeurs non renseigner
    'tableau de résultat :
    '1ere ligne : les valeurs
    '2eme ligne : l'indice de leur position
    Public res(,) As Double = New Double(0, 0) {}
    Public nbL As Integer
    Public nbC As Integer


    Private Sub Fenetre_Non_Valeur_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated


    End Sub

    ''' <summary>
    ''' Closing writes the grid back into tab, so values are kept even without Valider; after
    ''' Valider it runs again with the same cells. Column 3 holds the index into tab.
    ''' </summary>
    Private Sub Fenetre_Non_Valeur_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim i As Integer

        For i = 0 To datagridvaleurs.Rows.Count - 1
            If IsNumeric(datagridvaleurs.Item(2, i).Value()) Then
                tab(CInt(datagridvaleurs.Item(3, i).Value)) = datagridvaleurs.Item(2, i).Value

            Else
                ' A non-numeric entry is replaced by a fresh computation from tab rather than
                ' being rejected.
                tab(datagridvaleurs.Item(3, i).Value) = CalculNonValeur(tab, CInt(datagridvaleurs.Item(3, i).Value), nbL, nbC)
            End If
        Next
    End Sub

    Private Sub Fenetre_Non_Valeur_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'LEs boutons
        Call ChangerCouleurBouton(boutonValid)
        Call ChangerCouleurBouton(boutonAnnul)

        Me.Opacity = 100

        'LES TEXTES
        Me.Text = INI.GetIni("nonvaleur", "liste", cheminlangue) & " :"
        boutonAnnul.Text = INI.GetIni("commun", "annuler", cheminlangue)
        boutonValid.Text = INI.GetIni("commun", "valider", cheminlangue)
        labelListe.Text = INI.GetIni("nonvaleur", "liste", cheminlangue) & " :"
        datagridvaleurs.Columns(0).HeaderText = INI.GetIni("fenetre", "colonne", cheminlangue)
        datagridvaleurs.Columns(1).HeaderText = INI.GetIni("fenetre", "point", cheminlangue)
        datagridvaleurs.Columns(2).HeaderText = INI.GetIni("nonvaleur", "valeurprop", cheminlangue)

        ChargerGrid(tab, nbL, nbC)


        Me.BringToFront()

    End Sub

    Private Sub ChargerGrid(ByVal tableau() As Double, ByVal nbligne As Integer, ByVal nbcolonne As Integer)

        Dim i As Integer
        Dim j As Integer = 0
        Dim compteur As Integer = 0
        Dim compteColon As Integer = 1

        For i = 0 To tab.Length - 1

            tabNonVal(i) = tab(i) 'on stocke juste les valeurs

            If nbcolonne > 1 Then
                ' Each column spans nbligne + 1 readings, so with nbligne = 4 the column number
                ' advances every 5 entries.
                If compteur = nbligne + 1 Then
                    compteColon = compteColon + 1
                    compteur = 0
                End If
            End If

            ' Any reading whose ceiling is below 1, i.e. zero or negative, counts as missing; 0.5
            ' rounds up to 1 and is kept.
            If (Ceiling(tab(i)) < 1) Then

                datagridvaleurs.Rows.Add()

                datagridvaleurs.Item(0, j).Value = compteColon
                ' Points count down within a column: with nbligne = 4, entries 0 to 4 show points
                ' 5 to 1.
                datagridvaleurs.Item(1, j).Value = nbligne - compteur + 1
                datagridvaleurs.Item(2, j).Value = FormatNumber(CalculNonValeur(tab, CInt(i), nbligne, nbcolonne), decim)

                ' The proposal is stored so that a later missing point can use this one as a
                ' neighbour.
                tabNonVal(i) = datagridvaleurs.Item(2, j).Value ' On enregistre la valeur dans tabNonVal, elle sera utilise pour reclculer 
                'le point suivant

                datagridvaleurs.Item(3, j).Value = i

                j = j + 1
            End If
            compteur = compteur + 1
        Next

        'Quelle est la derniere ligne ???
        Call CorrigeNonVal(nbligne, nbcolonne)


        ' res row 0 holds the proposed values and row 1 their indices in tab, one column per grid
        ' row.
        ReDim res(1, 0 To datagridvaleurs.RowCount - 1)
        Dim k As Integer
        For k = 0 To datagridvaleurs.RowCount - 1

            '1ere ligne : les valeurs
            '2eme ligne : l'indice de leur position
            'tableau de résultat :

            res(0, k) = datagridvaleurs.Item(2, k).Value
            res(1, k) = datagridvaleurs.Item(3, k).Value

        Next

    End Sub

    Private Sub CorrigeNonVal(ByVal nbligne As Integer, ByVal nbcolonne As Integer)

        Dim i As Integer
        Dim j As Integer = 0

        ' Second pass: proposals still below 1 are recomputed from tabNonVal, now holding
        ' first-pass values. j follows the grid rows, the missing points being found by the
        ' first pass's test and in its order.
        For i = 0 To tab.Length - 1

            'cherche si une valeur de la liste a deja été calculé précédement en fonction de
            'la valeur de son voisin
            If Ceiling(tab(i)) < 1 Then 'on cherche tous les points à la suite
                If tabNonVal(i) < 1 Then
                    datagridvaleurs.Item(2, j).Value = FormatNumber(CalculNonValeur(tabNonVal, i, nbligne, nbcolonne), decim)
                End If
                j = j + 1
            End If

        Next
    End Sub

    Private Sub boutonValid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boutonValid.Click
        ' Boucle qui va parcourir toutes les saisies et vérifier si l'utilisateur les 
        'a validé, en cas d'erreur une fênetre va apparaitre indiquant le souci
        'et interdisant la validation tant qu'il y a une erreur

        Dim i As Integer
        For i = 0 To datagridvaleurs.Rows.Count - 1
            If IsNumeric(datagridvaleurs.Item(2, i).Value()) Then
                tab(CInt(datagridvaleurs.Item(3, i).Value)) = datagridvaleurs.Item(2, i).Value
            Else
                tab(datagridvaleurs.Item(3, i).Value) = CalculNonValeur(tab, CInt(datagridvaleurs.Item(3, i).Value), nbL, nbC)
            End If
        Next
    End Sub

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent(). 

    End Sub

    ''' <summary>
    ''' tab takes the caller's length; the default constructor keeps 10001 entries.
    ''' </summary>
    Public Sub New(ByVal tableau() As Double)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        ReDim tab(0 To tableau.Length - 1) 'on réinitialise le tableau à la bonne dimension
        ReDim tabNonVal(0 To tableau.Length - 1)
        Dim i As Integer
        For i = 0 To tableau.Length - 1
            tab(i) = tableau(i)
        Next
    End Sub

    Public Function ChercheMoinsUn() As Boolean
        Dim cherche As Boolean = False
        Dim i As Integer
        For i = 0 To tab.Length - 1
            ' Values whose ceiling is exactly -1, such as -1 or -1.5, are not reported; 0 or -2.5
            ' are.
            If (Ceiling(tab(i)) < 1) And (Not Ceiling(tab(i)) = -1) Then
                'marqueur de non renseignement est < à 1
                cherche = True
            End If
        Next
        Return (cherche)
    End Function

End Class
