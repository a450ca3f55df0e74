' Builds a reduced overview of the room in picture_globale by copying every visible lamp,
' furniture and door control found on PictureBox_Graphique. DessinerElementGlo first disposes all
' existing children of picture_globale, then walks the source controls and creates a fresh control
' of the same kind for each visible one. Each copy's size and position are multiplied by
' rapportGloX horizontally and rapportGloY vertically, and its colours, alpha and transparency are
' copied from the source. The copy gets stylo 2, hides its value and is disabled. The overview
' therefore only matches the main view as of the last call and must be redrawn after the main view
' changes.
Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

#Region "declaration"
#End Region

#Region "dessinerElement"
    ''' <summary>
    ''' Rebuilds picture_globale from scratch on each call, so calling it repeatedly never stacks
    ''' duplicates; controls of any type other than the three handled here are not reproduced.
    ''' </summary>
    Private Sub DessinerElementGlo()
        Dim element As Object
        Dim tLampe As Lumiere.LumiereControle.elementLampe
        Dim tLampeP As Lumiere.LumiereControle.elementLampe
        Dim tLampeO As Lumiere.LumiereControle.elementLampe

        Dim tMeuble As Lumiere.LumiereControle.elementMeuble
        Dim tMeubleP As Lumiere.LumiereControle.elementMeuble
        Dim tMeubleO As Lumiere.LumiereControle.elementMeuble

        Dim tPorte As Lumiere.LumiereControle.elementPorte
        Dim tPorteP As Lumiere.LumiereControle.elementPorte
        Dim tPorteO As Lumiere.LumiereControle.elementPorte

        ' Iterates backwards because disposing a child control removes it from its parent's
        ' Controls collection, which shifts the indices; a forward loop would skip every other
        ' control.
        For i As Integer = picture_globale.Controls.Count - 1 To 0 Step -1
            picture_globale.Controls(i).Dispose()
        Next
        ' Empties the collection in case anything is still registered after disposal, so the adds
        ' below start from an empty container.
        picture_globale.Controls.Clear()

        ' Each element is tested against all three types with separate If blocks rather than
        ' ElseIf; a control that is none of them is silently ignored.
        For Each element In PictureBox_Graphique.Controls
            If TypeOf element Is Lumiere.LumiereControle.elementLampe Then
                tLampe = CType(element, Lumiere.LumiereControle.elementLampe)
                With tLampe
                    ' Hidden source elements are skipped entirely, so they leave no trace in the
                    ' overview.
                    If .Visible Then
                        ' Only the ampoule skin is reproduced as such; any other lamp skin falls
                        ' to the Else branch and is drawn as an encastree neon, so distinct
                        ' non-ampoule styles are not distinguished in the overview.
                        If (.skin = Lumiere.LumiereControle.optionsLampes.stylesLampes.ampoule) Then
                            'Plafonnier
                            tLampeP = New Lumiere.LumiereControle.elementLampe( _
                            Lumiere.LumiereControle.optionsLampes.stylesLampes.ampoule, _
                            Lumiere.LumiereControle.optionsLampes.typeLampes.suspendue)
                            ' Scaling example: with both ratios at 0.5, a 40 by 20 lamp at (100,
                            ' 60) becomes 20 by 10 at (50, 30); the results are converted to the
                            ' integer Height, Width and Point fields.
                            tLampeP.Height = .Height * rapportGloY
                            tLampeP.Width = .Width * rapportGloX
                            tLampeP.Location = New Point(.Location.X * rapportGloX, .Location.Y * rapportGloY)
                            tLampeP.isVisible = True
                            tLampeP.stylo = 2
                            tLampeP.affichageValeur = False
                            tLampeP.couleurFond = tLampe.couleurFond
                            tLampeP.alpha = tLampe.alpha
                            tLampeP.transparentBackGround = tLampe.transparentBackGround
                            picture_globale.Controls.Add(tLampeP)
                            tLampeP.Parent = picture_globale
                            tLampeP.MinimumSize = New Size(0, 0)
                            ' Disabled, the copy does not receive mouse or keyboard input, so the
                            ' overview is display-only and clicks cannot move or edit it.
                            tLampeP.Enabled = False
                            ' Called last, after the copy already has its parent, size and style
                            ' set.
                            tLampeP.InitInteractiveControl()
                        Else
                            'Applique
                            tLampeO = New Lumiere.LumiereControle.elementLampe( _
                             Lumiere.LumiereControle.optionsLampes.stylesLampes.neon, _
                             Lumiere.LumiereControle.optionsLampes.typeLampes.encastree)
                            ' Same scaling and copying as the ampoule branch; only the constructor
                            ' arguments differ.
                            tLampeO.Height = tLampe.Height * rapportGloY
                            tLampeO.Width = tLampe.Width * rapportGloX
                            tLampeO.Location = New Point(tLampe.Location.X * rapportGloX, tLampe.Location.Y * rapportGloY)
                            tLampeO.isVisible = True
                            tLampeO.stylo = 2
                            tLampeO.affichageValeur = False
                            tLampeO.couleurFond = tLampe.couleurFond
                            tLampeO.alpha = tLampe.alpha
                            tLampeO.transparentBackGround = tLampe.transparentBackGround
                            picture_globale.Controls.Add(tLampeO)
                            tLampeO.Parent = picture_globale
                            tLampeO.MinimumSize = New Size(0, 0)
                            tLampeO.Enabled = False
                            tLampeO.InitInteractiveControl()
                        End If
                    End If
                End With
            End If

            If TypeOf element Is Lumiere.LumiereControle.elementMeuble Then
                tMeuble = CType(element, Lumiere.LumiereControle.elementMeuble)
                With tMeuble
                    If .Visible Then
                        ' Only the chaise skin keeps its own style here; any other furniture skin
                        ' is rebuilt as a bureau, both with the droit type.
                        If .skin = Lumiere.LumiereControle.optionsMeuble.styleMeuble.chaise Then
                            'Meuble haut
                            tMeubleO = New Lumiere.LumiereControle.elementMeuble( _
                            Lumiere.LumiereControle.optionsMeuble.styleMeuble.chaise, _
                            Lumiere.LumiereControle.optionsMeuble.typeMeuble.droit)
                            tMeubleO.Height = tMeuble.Height * rapportGloY
                            tMeubleO.Width = tMeuble.Width * rapportGloX
                            tMeubleO.Location = New Point(tMeuble.Location.X * rapportGloX, tMeuble.Location.Y * rapportGloY)
                            tMeubleO.isVisible = True
                            tMeubleO.stylo = 2
                            tMeubleO.affichageValeur = False
                            tMeubleO.couleurFond = tMeuble.couleurFond
                            tMeubleO.alpha = tMeuble.alpha
                            ' The chaise branch copies angle, whereas the other branch copies
                            ' rotate instead, so each kind of furniture carries over a different
                            ' orientation property.
                            tMeubleO.angle = tMeuble.angle
                            tMeubleO.transparentBackGround = tMeuble.transparentBackGround
                            picture_globale.Controls.Add(tMeubleO)
                            tMeubleO.Parent = picture_globale
                            tMeubleO.MinimumSize = New Size(0, 0)
                            tMeubleO.Enabled = False
                            tMeubleO.InitInteractiveControl()
                        Else
                            ' Fallback for every non-chaise skin: the overview shows it as a
                            ' bureau whatever its original skin was.
                            tMeubleP = New Lumiere.LumiereControle.elementMeuble( _
                            Lumiere.LumiereControle.optionsMeuble.styleMeuble.bureau, _
                            Lumiere.LumiereControle.optionsMeuble.typeMeuble.droit)
                            tMeubleP.Height = tMeuble.Height * rapportGloY
                            tMeubleP.Width = tMeuble.Width * rapportGloX
                            tMeubleP.Location = New Point(tMeuble.Location.X * rapportGloX, tMeuble.Location.Y * rapportGloY)
                            tMeubleP.isVisible = True
                            tMeubleP.stylo = 2
                            tMeubleP.affichageValeur = False
                            tMeubleP.couleurFond = tMeuble.couleurFond
                            tMeubleP.alpha = tMeuble.alpha
                            ' Only rotate is carried over in this branch; angle keeps whatever
                            ' value the new control starts with.
                            tMeubleP.rotate = tMeuble.rotate
                            tMeubleP.transparentBackGround = tMeuble.transparentBackGround
                            picture_globale.Controls.Add(tMeubleP)
                            tMeubleP.Parent = picture_globale
                            tMeubleP.MinimumSize = New Size(0, 0)
                            tMeubleP.Enabled = False
                            tMeubleP.InitInteractiveControl()
                        End If
                    End If
                End With
            End If

            If TypeOf element Is Lumiere.LumiereControle.elementPorte Then
                tPorte = CType(element, Lumiere.LumiereControle.elementPorte)
                With tPorte
                    If .Visible Then
                        ' Doors are split on their type rather than their skin: fenetre stays a
                        ' window, and every other door type becomes a porte.
                        If .type = Lumiere.LumiereControle.optionsLampes.typePorte.fenetre Then
                            ' Both door branches pass the porte style and differ only in type;
                            ' unlike the lamp and furniture copies, no MinimumSize is set on door
                            ' copies.
                            tPorteO = New Lumiere.LumiereControle.elementPorte( _
                         Lumiere.LumiereControle.optionsLampes.stylesLampes.porte, _
                         Lumiere.LumiereControle.optionsLampes.typePorte.fenetre)
                            tPorteO.Height = tPorte.Height * rapportGloY
                            tPorteO.Width = tPorte.Width * rapportGloX
                            tPorteO.Location = New Point(tPorte.Location.X * rapportGloX, tPorte.Location.Y * rapportGloY)
                            tPorteO.isVisible = True
                            tPorteO.stylo = 2
                            tPorteO.affichageValeur = False
                            tPorteO.transparentBackGround = tPorte.transparentBackGround
                            tPorteO.alpha = tPorte.alpha
                            tPorteO.couleurFond = tPorte.couleurFond
                            picture_globale.Controls.Add(tPorteO)
                            tPorteO.Parent = picture_globale
                            ' For doors, InitInteractiveControl runs before Enabled is set to
                            ' False, the reverse of the order used for lamps and furniture.
                            tPorteO.InitInteractiveControl()
                            tPorteO.Enabled = False
                        Else
                            'Porte Passage
                            tPorteP = New Lumiere.LumiereControle.elementPorte( _
                             Lumiere.LumiereControle.optionsLampes.stylesLampes.porte, _
                             Lumiere.LumiereControle.optionsLampes.typePorte.porte)
                            ' Scaled and styled exactly like the fenetre copy above, so a change
                            ' to one door branch usually needs the same change in the other.
                            tPorteP.Height = tPorte.Height * rapportGloY
                            tPorteP.Width = tPorte.Width * rapportGloX
                            tPorteP.Location = New Point(tPorte.Location.X * rapportGloX, tPorte.Location.Y * rapportGloY)
                            tPorteP.isVisible = True
                            tPorteP.stylo = 2
                            tPorteP.affichageValeur = False
                            tPorteP.transparentBackGround = tPorte.transparentBackGround
                            tPorteP.alpha = tPorte.alpha
                            tPorteP.couleurFond = tPorte.couleurFond
                            picture_globale.Controls.Add(tPorteP)
                            tPorteP.Parent = picture_globale
                            tPorteP.InitInteractiveControl()
                            ' Disabled like all overview copies, so the passage door in the
                            ' overview cannot be interacted with.
                            tPorteP.Enabled = False
                        End If
                    End If
                End With
            End If

        Next

    End Sub
#End Region

End Class
