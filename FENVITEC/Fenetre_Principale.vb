' Declares the designer-managed half of the main window: disposal of its component container, and
' the menu items, export button, file tree, side panel, timers, print document and background
' worker it wires to events. It also holds counters and Boolean flags as fields, and the printing
' and panel-layout state, which the rest of the partial class shares. Finally, it imports the
' native GDI StretchBlt function for scaled copies between device contexts.
Imports System.Xml.Serialization
Imports System.Windows.Forms.VisualStyles


Imports iTextSharp.text
Imports iTextSharp.text.pdf

Imports Lumiere
Imports DesignUI
Imports System.Threading



<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Fenetre_Principale
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block lets the base Form release its own handle and controls even if
        ' disposing the container throws.
        Try
            ' Components are released only on an explicit Dispose, not during finalization, and
            ' only when the designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents boutonImprimGraph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents boutonImprimRapport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents boutonExport As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents exportValBouton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents exportPDFBouton As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bouton_explor As System.Windows.Forms.Button
    Friend WithEvents panel_explor As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents treeFichiers As System.Windows.Forms.TreeView
    Friend WithEvents menuDossierSauvegarde As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents documentGraphique As System.Drawing.Printing.PrintDocument
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents LabelnomCli2 As System.Windows.Forms.Label

    Private positionPrinter As Integer
    Private nbrImprimable As Integer
    Private nbrImprimee As Integer
    Private nbrAImprimer As Integer
    Private tailleDispoImprElem As Integer

    ''' <summary>
    ''' These fields are Public, so code outside this form can read and change them directly.
    ''' </summary>
    Public nbrFait As Integer
    Public nbrElemFait As Integer
    Public nbrElemFaitE As Integer
    Public numelem As Integer
    Public nbrElemFaitP As Integer
    Public nbrElemFaitO As Integer
    Public vale As Boolean
    Public comm As Boolean
    Public nonval As Boolean
    Public spa As Boolean
    Public temp As Boolean
    Public marque As Boolean

    Private affiche As Boolean
    Private largeurExplor As Integer
    Private xstart As Integer
    Private panelstart As Integer
    Private imagelist As ImageList
    ''' <summary>
    ''' Declaring the MDI client WithEvents lets methods with Handles clauses receive its events.
    ''' </summary>
    Private WithEvents mdiCli As System.Windows.Forms.MdiClient
    Private imgBg As System.Drawing.Image


    ''' <summary>
    ''' Binds to StretchBlt in gdi32, which copies and scales a source rectangle into a destination
    ''' rectangle using raster operation dwRop. It returns zero on failure.
    ''' </summary>
    Private Declare Function StretchBlt Lib "gdi32" _
       (ByVal hdc As IntPtr, _
       ByVal x As Integer, _
       ByVal y As Integer, _
       ByVal nWidth As Integer, _
       ByVal nHeight As Integer, _
       ByVal hSrcDC As IntPtr, _
       ByVal xSrc As Integer, _
       ByVal ySrc As Integer, _
       ByVal nSrcWidth As Integer, _
       ByVal nSrcHeight As Integer, _
       ByVal dwRop As Integer) As Integer

    Private menulang As ToolStripMenuItem
End Class
