' Builds and sizes the TreeListView panels that mirror a lighting plan and its measurement
' statistics. RemplirTreeView reads the lamp, furniture and door controls placed on a PictureBox
' and groups them under three colour-coded roots, ordered by the number in each element's name.
' SelectionElement and VerifierNom work on those same controls by matching their valeur names.
' RemplirStats fills a second tree with the statistics, space dimensions and timing of a
' measurement file, then calls AjusterTreeView so the column widths follow the new content. All
' labels come from the language file through ini.GetIni with cheminlangue.
Imports Lumiere, HybridTools.Forms, FENVITEC.Module_Variables_Globales, FENVITEC.Module_Fonction_Calcul
Module Module_Fonctions_TreeView

    ''' <summary>
    ''' Counter shared by the three sections of RemplirTreeView. It holds the name number being
    ''' searched for, is reset to 0 before each section and goes up by one after each full pass over
    ''' the controls, so its initial value is overwritten before it is ever read.
    ''' </summary>
    Dim numelem = 1

    ''' <summary>
    ''' Sizes each column to its widest content plus a margin of 10, then pins the first column of a
    ''' multi-column tree to 140. With several columns the best-fit pass runs only when the tree has
    ''' items, so an empty multi-column tree keeps its widths except for column 0. A single column
    ''' is best-fitted even when empty, and a tree with no columns is only refreshed.
    ''' </summary>
    Public Sub AjusterTreeView(ByRef treeView As HybridTools.Forms.TreeListView)
        If treeView.Columns.Count > 1 Then
            For i = 0 To treeView.Columns.Count - 1
                If treeView.Items.Count > 0 Then
                    treeView.Columns(i).Width = treeView.GetBestColumnWidth(i) + 10
                    treeView.AdjustScrollbars()
                End If
            Next
        ElseIf treeView.Columns.Count = 1 Then
            treeView.Columns(0).Width = treeView.GetBestColumnWidth(0) + 10
            treeView.AdjustScrollbars()
        End If

        ' This runs after the best-fit pass, so it overrides whatever width was just computed for
        ' column 0.
        If treeView.Columns.Count > 1 Then treeView.Columns(0).Width = 140
        treeView.Refresh()
    End Sub

    ''' <summary>
    ''' Rebuilds the element tree from the controls on graph. Each section is added only when its
    ''' Compter count is above 1: lamps in red tagged E, furniture in blue tagged P, openings in
    ''' green tagged O. Each section scans all controls again for every name number, so children
    ''' appear in numeric order rather than in control order. A section stops once its count minus
    ''' one children have been added.
    ''' </summary>
    Public Sub RemplirTreeView(ByVal graph As PictureBox, ByVal treeView As HybridTools.Forms.TreeListView)
        ' Both collections are cleared so that a repeated call starts from an empty tree instead
        ' of appending to it.
        treeView.Nodes.Clear()
        treeView.Items.Clear()
        Dim signe As HybridTools.Forms.TreeListNode
        If CompterLampe(graph) > 1 Then
            signe = New HybridTools.Forms.TreeListNode
            signe.ForeColor = Color.Red
            signe.BackColor = Color.Transparent
            ' Section roots carry a one-letter Tag, while element rows carry their valeur as Tag,
            ' so the two kinds of row can be told apart by Tag alone.
            signe.Tag = "E"
            signe.Text = ini.GetIni("fenetre", "eclairage", cheminlangue)
            numelem = 0
            Dim i As Integer = 0
            ' i counts the lamps added and numelem is the name number sought in the current pass.
            ' For example, lamps named L2, L0, L1 in control order are added as L0 in the pass
            ' with numelem 0, then L1 with 1, then L2 with 2. A number that no lamp carries only
            ' costs one empty pass. Two lamps with the same number are both added in one pass, and
            ' both count toward i.
            While i < CompterLampe(graph) - 1
                For j = 0 To graph.Controls.Count - 1
                    If TypeOf (graph.Controls(j)) Is LumiereControle.elementLampe Then
                        Dim l As LumiereControle.elementLampe = CType(graph.Controls(j), LumiereControle.elementLampe)
                        ' Mid from position 2 drops the one-character prefix, so only the number
                        ' part of valeur is compared with numelem.
                        If Mid(l.valeur, 2) = numelem Then
                            Dim luminaire As New HybridTools.Forms.TreeListNode
                            luminaire.ForeColor = Color.Red
                            luminaire.BackColor = Color.Transparent
                            luminaire.Tag = l.valeur
                            luminaire.Text = l.valeur
                            ' The sub-items fill the columns after the name in a fixed order: the
                            ' category label, typeLumi, fabricLumi, then rendeLumi, nombreTube,
                            ' nombreAllum and fluxLumi.
                            luminaire.SubItems.Add(ini.GetIni("commun", "luminaire", cheminlangue))
                            luminaire.SubItems.Add(l.typeLumi)
                            luminaire.SubItems.Add(l.fabricLumi)
                            ' A zero is shown as a blank cell rather than 0. The cell is still
                            ' added, so every later value stays under its own column.
                            If l.rendeLumi <> 0 Then
                                luminaire.SubItems.Add(CStr(l.rendeLumi))
                            Else
                                luminaire.SubItems.Add("")
                            End If
                            If l.nombreTube <> 0 Then
                                luminaire.SubItems.Add(CStr(l.nombreTube))
                            Else
                                luminaire.SubItems.Add("")
                            End If
                            If l.nombreAllum <> 0 Then
                                luminaire.SubItems.Add(CStr(l.nombreAllum))
                            Else
                                luminaire.SubItems.Add("")
                            End If
                            If l.fluxLumi <> 0 Then
                                luminaire.SubItems.Add(CStr(l.fluxLumi))
                            Else
                                luminaire.SubItems.Add("")
                            End If

                            ' Child row under the fixture, with the same name and tag. It holds
                            ' the tube label, typeAmpou, fabricAmpou and six numeric values, each
                            ' blanked when zero in the same way as the fixture's.
                            Dim ampoule As New HybridTools.Forms.TreeListNode
                            ampoule.ForeColor = Color.Red
                            ampoule.BackColor = Color.Transparent
                            ampoule.Tag = l.valeur
                            ampoule.Text = l.valeur
                            ampoule.SubItems.Add(ini.GetIni("commun", "tubes", cheminlangue))
                            ampoule.SubItems.Add(l.typeAmpou)
                            ampoule.SubItems.Add(l.fabricAmpou)
                            If l.puissance <> 0 Then
                                ampoule.SubItems.Add(CStr(l.puissance))
                            Else
                                ampoule.SubItems.Add("")
                            End If
                            If l.tempCouleur <> 0 Then
                                ampoule.SubItems.Add(CStr(l.tempCouleur))
                            Else
                                ampoule.SubItems.Add("")
                            End If
                            If l.IRC <> 0 Then
                                ampoule.SubItems.Add(CStr(l.IRC))
                            Else
                                ampoule.SubItems.Add("")
                            End If
                            If l.fluxLumiTube <> 0 Then
                                ampoule.SubItems.Add(CStr(l.fluxLumiTube))
                            Else
                                ampoule.SubItems.Add("")
                            End If
                            If l.effiLumi <> 0 Then
                                ampoule.SubItems.Add(CStr(l.effiLumi))
                            Else
                                ampoule.SubItems.Add("")
                            End If
                            If l.dureeLumi <> 0 Then
                                ampoule.SubItems.Add(CStr(l.dureeLumi))
                            Else
                                ampoule.SubItems.Add("")
                            End If
                            luminaire.Nodes.Add(ampoule)
                            signe.Nodes.Add(luminaire)
                            ' Only a match advances i, and i is what ends the While loop. numelem
                            ' advances separately after every full pass.
                            i = i + 1
                        End If
                    End If
                Next
                numelem = numelem + 1
            End While
            treeView.Nodes.Add(signe)
        End If

        ' Uses the same pass-by-number scheme as the lamps, with one blank cell followed by the
        ' description for each furniture element.
        If CompterMeuble(graph) > 1 Then
            signe = New HybridTools.Forms.TreeListNode
            signe.ForeColor = Color.Blue
            signe.BackColor = Color.Transparent
            signe.Tag = "P"
            signe.Text = ini.GetIni("fenetre", "postes", cheminlangue)
            numelem = 0
            Dim i As Integer = 0
            While i < CompterMeuble(graph) - 1
                For j = 0 To graph.Controls.Count - 1
                    If TypeOf (graph.Controls(j)) Is LumiereControle.elementMeuble Then
                        Dim l As LumiereControle.elementMeuble = CType(graph.Controls(j), LumiereControle.elementMeuble)
                        If Mid(l.valeur, 2) = numelem Then
                            Dim meuble As New HybridTools.Forms.TreeListNode
                            meuble.ForeColor = Color.Blue
                            meuble.BackColor = Color.Transparent
                            meuble.Tag = l.valeur
                            meuble.Text = l.valeur
                            ' The blank category cell makes the description line up with the
                            ' column that holds the lamps' type value.
                            meuble.SubItems.Add("")
                            meuble.SubItems.Add(l.description)
                            signe.Nodes.Add(meuble)
                            i = i + 1
                        End If
                    End If
                Next
                numelem = numelem + 1
            End While
            treeView.Nodes.Add(signe)
        End If

        If CompterPorte(graph) > 1 Then
            signe = New HybridTools.Forms.TreeListNode
            signe.ForeColor = Color.Green
            signe.BackColor = Color.Transparent
            signe.Tag = "O"
            signe.Text = ini.GetIni("fenetre", "ouvertures", cheminlangue)
            numelem = 0
            Dim i As Integer = 0
            While i < CompterPorte(graph) - 1
                For j = 0 To graph.Controls.Count - 1
                    If TypeOf (graph.Controls(j)) Is LumiereControle.elementPorte Then
                        Dim l As LumiereControle.elementPorte = CType(graph.Controls(j), LumiereControle.elementPorte)
                        If Mid(l.valeur, 2) = numelem Then
                            Dim meuble As New HybridTools.Forms.TreeListNode
                            ' Controls whose type is mur are skipped and do not count toward i.
                            ' The section therefore stops after count minus one non-mur elements,
                            ' although CompterPorte still decides whether the section appears at
                            ' all.
                            If l.type <> LumiereControle.optionsLampes.typePorte.mur Then
                                meuble.ForeColor = Color.Green
                                meuble.BackColor = Color.Transparent
                                meuble.Tag = l.valeur
                                meuble.Text = l.valeur
                                meuble.SubItems.Add("")
                                meuble.SubItems.Add(l.description)
                                signe.Nodes.Add(meuble)
                                i = i + 1
                            End If
                        End If
                    End If
                Next
                numelem = numelem + 1
            End While
            treeView.Nodes.Add(signe)
        End If
        ' Expands every section so all elements are visible without the user opening each root.
        treeView.ExpandAll()
    End Sub

    ''' <summary>
    ''' Calls SelectControl on every lamp, furniture or door control whose valeur equals nom,
    ''' testing all three types for each control. If several controls share the name, each one is
    ''' selected; if none matches, nothing happens.
    ''' </summary>
    Public Sub SelectionElement(ByVal nom As String, ByVal picture As PictureBox)
        For j = 0 To picture.Controls.Count - 1
            If TypeOf (picture.Controls(j)) Is LumiereControle.elementLampe Then
                Dim l As LumiereControle.elementLampe = CType(picture.Controls(j), LumiereControle.elementLampe)
                If l.valeur = nom Then l.SelectControl()
            End If
            If TypeOf (picture.Controls(j)) Is LumiereControle.elementMeuble Then
                Dim l As LumiereControle.elementMeuble = CType(picture.Controls(j), LumiereControle.elementMeuble)
                If l.valeur = nom Then l.SelectControl()
            End If
            If TypeOf (picture.Controls(j)) Is LumiereControle.elementPorte Then
                Dim l As LumiereControle.elementPorte = CType(picture.Controls(j), LumiereControle.elementPorte)
                If l.valeur = nom Then l.SelectControl()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Makes nom unique among the element controls by raising its number until no lamp, furniture
    ''' or door carries it, and writes the result back through ByRef. For example, with L3 and L4
    ''' present, L3 becomes L4; the recursive call finds L4 taken and makes L5; that call finds no
    ''' clash. Once the recursion returns, nom is already free, so the rest of the outer loop finds
    ''' no further match.
    ''' </summary>
    Public Sub VerifierNom(ByRef nom As String, ByVal picture As PictureBox)
        Dim verifier As Boolean = False
        ' Everything after the first character must parse as an integer: a one-character name or a
        ' non-numeric suffix makes CInt throw. Leading zeros are not kept, so a clashing L03 is
        ' rebuilt as L4.
        Dim num As Integer = CInt(Microsoft.VisualBasic.Right(nom, nom.Length - 1))
        For j = 0 To picture.Controls.Count - 1
            If TypeOf (picture.Controls(j)) Is LumiereControle.elementLampe Then
                Dim l As LumiereControle.elementLampe = CType(picture.Controls(j), LumiereControle.elementLampe)
                If l.valeur = nom Then
                    ' num + 1 is evaluated before the concatenation, because + binds tighter than
                    ' &. The prefix letter is therefore joined to the next integer.
                    nom = Microsoft.VisualBasic.Left(nom, 1) & num + 1
                    ' The recursive call rescans every control from the start with the new name,
                    ' because a control already checked earlier in this loop may hold it.
                    VerifierNom(nom, picture)
                End If
            End If
            If TypeOf (picture.Controls(j)) Is LumiereControle.elementMeuble Then
                Dim l As LumiereControle.elementMeuble = CType(picture.Controls(j), LumiereControle.elementMeuble)
                If l.valeur = nom Then
                    nom = Microsoft.VisualBasic.Left(nom, 1) & num + 1
                    VerifierNom(nom, picture)
                End If
            End If
            If TypeOf (picture.Controls(j)) Is LumiereControle.elementPorte Then
                Dim l As LumiereControle.elementPorte = CType(picture.Controls(j), LumiereControle.elementPorte)
                If l.valeur = nom Then
                    nom = Microsoft.VisualBasic.Left(nom, 1) & num + 1
                    VerifierNom(nom, picture)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills treeview with one root node titled nom that holds the statistics of a measurement
    ''' file. When temps is set, the values go into two groups labelled by the statfichier and
    ''' statappareil keys; otherwise min, max, moy and the two uniformities are listed flat. eche
    ''' adds the space dimensions, pas adds the grid steps inside them, and temps also adds a
    ''' duration group. Any exception during the build is caught and ignored, leaving whatever nodes
    ''' were already added.
    ''' </summary>
    Public Sub RemplirStats(ByRef treeview As TreeListView, ByVal min As Double, ByVal max As Double, ByVal moy As Double, ByVal unif As Double, ByVal unif2 As Double, ByVal dimX As Double, ByVal dimY As Double, ByVal nbligne As Integer, ByVal nbcolonne As Integer, ByVal dimSurf As Double, ByVal dimH As Double, ByVal heureDep As Date, ByVal pasDuree As Double, ByVal nbrRel As Integer, ByVal eche As Boolean, ByVal temps As Boolean, ByVal nom As String, ByVal pas As Boolean, Optional ByVal min2 As Double = 0, Optional ByVal max2 As Double = 0, Optional ByVal moy2 As Double = 0, Optional ByVal uni2 As Double = 0, Optional ByVal typef As typeFichier = typeFichier.Cartographie)

        Try
            treeview.Nodes.Clear()
            Dim nodefich As New HybridTools.Forms.TreeListNode
            nodefich.Text = nom
            nodefich.BackColor = Color.Transparent
            treeview.Nodes.Add(nodefich)
            Dim node As New HybridTools.Forms.TreeListNode

            Dim node2 As New HybridTools.Forms.TreeListNode
            If temps = True Then
                node.Text = ini.GetIni("commun", "statfichier", cheminlangue) & " : "
                node.BackColor = Color.Transparent
                nodefich.Nodes.Add(node)
                ' When uniteRel is zero, the value is formatted through FormatValeur. Any other
                ' value formats with decim decimals and appends fc. The same test is repeated for
                ' every min, max and moy line below.
                If uniteRel = 0 Then
                    node2.Text = ini.GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(min)
                Else
                    node2.Text = ini.GetIni("commun", "min", cheminlangue) & " : " & FormatNumber(min, decim) & " fc"
                End If
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)

                node2 = New HybridTools.Forms.TreeListNode
                If uniteRel = 0 Then
                    node2.Text = ini.GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(max)
                Else
                    node2.Text = ini.GetIni("commun", "max", cheminlangue) & " : " & FormatNumber(max, decim) & " fc"
                End If
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)

                node2 = New HybridTools.Forms.TreeListNode
                If uniteRel = 0 Then
                    node2.Text = ini.GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(moy)
                Else
                    node2.Text = ini.GetIni("commun", "moy", cheminlangue) & " : " & FormatNumber(moy, decim) & " fc"
                End If
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)

                node2 = New HybridTools.Forms.TreeListNode
                ' Uniformity is always shown with two decimals, whatever uniteRel is. The label
                ' marks unif as min/moy and unif2 as min/max; the second group carries only a
                ' min/moy uniformity (uni2).
                node2.Text = ini.GetIni("commun", "uni", cheminlangue) & " : " & FormatNumber(unif, 2) & " (" & ini.GetIni("commun", "min", cheminlangue) & "/" & ini.GetIni("commun", "moy", cheminlangue) & ")"
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)

                node2 = New HybridTools.Forms.TreeListNode
                node2.Text = ini.GetIni("commun", "uni", cheminlangue) & "2 : " & FormatNumber(unif2, 2) & " (" & ini.GetIni("commun", "min", cheminlangue) & "/" & ini.GetIni("commun", "max", cheminlangue) & ")"
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)

                ' The second group reuses node and shows the optional min2 to uni2 parameters,
                ' which are 0 when the caller omits them.
                node = New HybridTools.Forms.TreeListNode
                node.Text = ini.GetIni("commun", "statappareil", cheminlangue) & " : "
                node.BackColor = Color.Transparent
                nodefich.Nodes.Add(node)

                node2 = New HybridTools.Forms.TreeListNode
                If uniteRel = 0 Then
                    node2.Text = ini.GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(min2)
                Else
                    node2.Text = ini.GetIni("commun", "min", cheminlangue) & " : " & FormatNumber(min2, decim) & " fc"
                End If
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)

                node2 = New HybridTools.Forms.TreeListNode
                If uniteRel = 0 Then
                    node2.Text = ini.GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(max2)
                Else
                    node2.Text = ini.GetIni("commun", "max", cheminlangue) & " : " & FormatNumber(max2, decim) & " fc"
                End If
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)

                node2 = New HybridTools.Forms.TreeListNode
                If uniteRel = 0 Then
                    node2.Text = ini.GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(moy2)
                Else
                    node2.Text = ini.GetIni("commun", "moy", cheminlangue) & " : " & FormatNumber(moy2, decim) & " fc"
                End If
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)

                node2 = New HybridTools.Forms.TreeListNode
                node2.Text = ini.GetIni("commun", "uni", cheminlangue) & " : " & FormatNumber(uni2, 2) & " (" & ini.GetIni("commun", "min", cheminlangue) & "/" & ini.GetIni("commun", "moy", cheminlangue) & ")"
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)
            Else
                ' Without temps, the same five values go directly under the root, with no group
                ' node in between.
                If uniteRel = 0 Then
                    node.Text = ini.GetIni("commun", "min", cheminlangue) & " : " & FormatValeur(min)
                Else
                    node.Text = ini.GetIni("commun", "min", cheminlangue) & " : " & FormatNumber(min, decim) & " fc"
                End If

                node.BackColor = Color.Transparent
                nodefich.Nodes.Add(node)

                node = New HybridTools.Forms.TreeListNode
                If uniteRel = 0 Then
                    node.Text = ini.GetIni("commun", "max", cheminlangue) & " : " & FormatValeur(max)
                Else
                    node.Text = ini.GetIni("commun", "max", cheminlangue) & " : " & FormatNumber(max, decim) & " fc"
                End If
                node.BackColor = Color.Transparent
                nodefich.Nodes.Add(node)

                node = New HybridTools.Forms.TreeListNode
                If uniteRel = 0 Then
                    node.Text = ini.GetIni("commun", "moy", cheminlangue) & " : " & FormatValeur(moy)
                Else
                    node.Text = ini.GetIni("commun", "moy", cheminlangue) & " : " & FormatNumber(moy, decim) & " fc"
                End If
                node.BackColor = Color.Transparent
                nodefich.Nodes.Add(node)

                node = New HybridTools.Forms.TreeListNode
                node.Text = ini.GetIni("commun", "uni", cheminlangue) & " : " & FormatNumber(unif, 2) & " (" & ini.GetIni("commun", "min", cheminlangue) & "/" & ini.GetIni("commun", "moy", cheminlangue) & ")"
                node.BackColor = Color.Transparent
                nodefich.Nodes.Add(node)

                node = New HybridTools.Forms.TreeListNode
                node.Text = ini.GetIni("commun", "uni", cheminlangue) & "2 : " & FormatNumber(unif2, 2) & " (" & ini.GetIni("commun", "min", cheminlangue) & "/" & ini.GetIni("commun", "max", cheminlangue) & ")"
                node.BackColor = Color.Transparent
                nodefich.Nodes.Add(node)
            End If

            ' The dimension group appears only when eche is set, and its two step lines also
            ' require pas.
            If eche = True Then
                node = New HybridTools.Forms.TreeListNode
                node.Text = ini.GetIni("commun", "dimensionespace", cheminlangue) & " : "
                node.BackColor = Color.Transparent
                nodefich.Nodes.Add(node)

                node2 = New HybridTools.Forms.TreeListNode
                ' Longueur always shows the larger of dimX and dimY and largeur the smaller,
                ' whichever axis each is on. When the two are equal, both lines show dimX.
                If dimX >= dimY Then
                    node2.Text = ini.GetIni("commun", "longueur", cheminlangue) & " : " & dimX & " m"
                Else
                    node2.Text = ini.GetIni("commun", "longueur", cheminlangue) & " : " & dimY & " m"
                End If
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)

                node2 = New HybridTools.Forms.TreeListNode
                If dimY < dimX Then
                    node2.Text = ini.GetIni("commun", "largeur", cheminlangue) & " : " & dimY & " m"
                Else
                    node2.Text = ini.GetIni("commun", "largeur", cheminlangue) & " : " & dimX & " m"
                End If
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)

                If pas = True Then
                    node2 = New HybridTools.Forms.TreeListNode
                    If nbcolonne > 1 Then
                        ' The column step is (dimX - 1) / nbcolonne, so dimX 11 with 5 columns
                        ' gives 2 m. With one column or fewer, the full dimX is shown instead.
                        node2.Text = ini.GetIni("commun", "pascolonne", cheminlangue) & " : " & (dimX - 1) / nbcolonne & " m"
                    Else
                        node2.Text = ini.GetIni("commun", "pascolonne", cheminlangue) & " : " & dimX & " m"
                    End If
                    node2.BackColor = Color.Transparent
                    node.Nodes.Add(node2)

                    node2 = New HybridTools.Forms.TreeListNode
                    If nbligne > 1 Then
                        ' The row step follows the same rule, using dimY and nbligne.
                        node2.Text = ini.GetIni("commun", "pasligne", cheminlangue) & " : " & (dimY - 1) / nbligne & " m"
                    Else
                        node2.Text = ini.GetIni("commun", "pasligne", cheminlangue) & " : " & dimY & " m"
                    End If
                    node2.BackColor = Color.Transparent
                    node.Nodes.Add(node2)

                End If
                node2 = New HybridTools.Forms.TreeListNode
                ' The surface is dimX times dimY, so 4 by 3 gives 12 m².
                node2.Text = ini.GetIni("commun", "surface", cheminlangue) & " : " & (dimX * dimY) & " m²"
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)

                node2 = New HybridTools.Forms.TreeListNode
                node2.Text = ini.GetIni("fenetre", "hauteur", cheminlangue) & " : " & dimH & " m"
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)
            End If

            ' The duration group comes after the dimension group, so its position under the root
            ' depends on eche.
            If temps = True Then
                node = New HybridTools.Forms.TreeListNode
                node.Text = ini.GetIni("fenetre", "duree", cheminlangue) & " : "
                node.BackColor = Color.Transparent
                nodefich.Nodes.Add(node)
                node2 = New HybridTools.Forms.TreeListNode
                node2.Text = ini.GetIni("fenetre", "datedepart", cheminlangue) & " : " & heureDep
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)

                node2 = New HybridTools.Forms.TreeListNode
                ' The end time is heureDep plus pasDuree seconds for each interval between nbrRel
                ' readings. For example, 10 readings 60 s apart end 540 s after the start; nbrRel
                ' of 0 gives an end time before the start.
                node2.Text = ini.GetIni("fenetre", "datefin", cheminlangue) & " : " & heureDep.AddSeconds(pasDuree * (nbrRel - 1))
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)

                node2 = New HybridTools.Forms.TreeListNode
                ' The third line depends on typef: Temporel labels pasDuree with the
                ' echantillonnage key, and Uniformite labels it with the duree key. For any other
                ' type, including the default Cartographie, the node is still added, but with
                ' empty text.
                If typef = typeFichier.Temporel Then
                    node2.Text = ini.GetIni("fenetre", "echantillonnage", cheminlangue) & " : " & pasDuree & " sec"
                ElseIf typef = typeFichier.Uniformite Then
                    node2.Text = ini.GetIni("fenetre", "duree", cheminlangue) & " : " & pasDuree & " sec"
                End If
                node2.BackColor = Color.Transparent
                node.Nodes.Add(node2)
            End If
            ' The tree is expanded first, then AjusterTreeView refits the column widths to the
            ' rows just added.
            treeview.ExpandAll()
            AjusterTreeView(treeview)

        Catch : End Try

    End Sub
End Module
