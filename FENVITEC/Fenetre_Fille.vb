Imports System.Collections.Generic
Imports System.Text.RegularExpressions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Fenetre_Fille
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Form cleanup always runs, even if disposing the
        ' designer components throws. Without it, a failure there would leave the form's own
        ' handles unreleased.
        Try
            ' When disposing is False the call comes from the finalizer, so other managed objects
            ' must not be touched. The components container may also be Nothing if no designer
            ' component was ever registered.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call must come last because it tears down the window handle and the child
            ' controls that the components may still refer to.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Private versionFichier As Integer
    'Dimension d'écran

    Public StrucCoul As StructureCouleur

    'informations
    Public commentaireGlobale As String
    Public referenceFichier As String
    Public numSerieAppareil As String
    Public numSerieCellule As String
    Public dateEtalonnage As String
    Public numeroCertificat As String
    'informations client
    Public logo As String
    Public nomCli As String
    Public adresse1Cli As String
    Public adresse2Cli As String
    Public adresse3Cli As String
    Public cpCli As String
    Public observaCli As String

    'Valeurs du fichier
    ''' <summary>
    ''' All nine names are Double and start at 0, so a statistic read before it is computed shows as
    ''' 0 rather than as missing.
    ''' </summary>
    Public min, max, moy, uniformite, uniformite2 As Double
    Public minapp, maxapp, moyapp, uniapp As Double
    Public ecartLigne, ecartColonne, surface, hauteur As Double
    Public pasTempo, pasGuideGauche, pasGuideHaut As Double
    Private rapportGloX, rapportGloY, rapportZoomX, rapportZoomY As Double         'Rapport entre la vue globale et la vue zoomée
    Private rapportZoomXSave, rapportZoomYSave As Double         'Rapport entre la vue globale et la vue zoomée
    Public decalageDebut, decalageFin As Double     'decalage dans le calcul pour remettre à 0 l'echelle
    ''' <summary>
    ''' These start at 0, so an unset selection reads as an empty zone at the origin.
    ''' </summary>
    Private xstart, xend, ystart, yend As Integer      'Coordonnées de la zone sélectionnée par l'utilisateur
    Private sourisX, sourisY As Integer     'Position de la souris lors du déplacement
    Public nbligne, nbcolonne As Integer    'Nombre de lignes et de colonnes du fichier
    Public pasTempoSelec As Double      'Pas du relevé
    ''' <summary>
    ''' DateTime is a structure. Until it is set it holds DateTime.MinValue, not Nothing, so an
    ''' unset start time cannot be detected by comparing with Nothing.
    ''' </summary>
    Public heureDepart As DateTime      'Heure de depart du releve
    ''' <summary>
    ''' A Bitmap holds an unmanaged GDI+ image. A replaced instance keeps that memory until it is
    ''' disposed or finalized.
    ''' </summary>
    Private image As Bitmap             'Image pour affichage
    Private imageTempo As Bitmap        'Image pour affichage
    Private elementCopieLampe As Lumiere.LumiereControle.elementLampe
    Private elementCopieMeuble As Lumiere.LumiereControle.elementMeuble
    Private elementCopieporte As Lumiere.LumiereControle.elementPorte

    Public cheminFichier As String      'Chemin du fichier
    Public imageGraph As Image                'image de la feuille avec le graphique
    ''' <summary>
    ''' The array is Nothing until allocated. An empty comment list and an unallocated one must both
    ''' be handled by code that reads it.
    ''' </summary>
    Public CommentairesListe() As Fenetre_Fille.CommentaireGraph        ' boucle de commentaire pour les graphiques

End Class
