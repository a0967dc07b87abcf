Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Security.Cryptography
Imports ChpExt
Imports PriviRia

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Relabels the main window from the apiMessages_* values, which must already hold the texts of
    ''' the selected language when this runs; otherwise every control gets the old texts again.
    ''' Every step overwrites a property rather than adding to it, so the method can be run again
    ''' after each language change. The exceptions are lblTextName, which is only replaced while it
    ''' starts with "&lt;", and the combo boxes, whose existing entries are replaced in place and
    ''' never added or removed. The flag, the developer-only buttons and the size labels are also
    ''' set here, so a re-run resets them too.
    ''' </summary>
    Public Sub SetFormLanguage()

        'coherence controls position
        Dim originalLabelRight As Integer

        'set the language form on the selected language
        Select Case mainLanguage
            ' A value of mainLanguage outside these four cases leaves mnuLanguage.Image as it was,
            ' since there is no Case Else.
            Case languages.english
                mnuLanguage.Image = My.Resources.Flag_US
            Case languages.french
                mnuLanguage.Image = My.Resources.Flag_FR
            Case languages.german
                ' German and Spanish set Nothing explicitly so that a flag left from an earlier
                ' English or French choice is removed.
                mnuLanguage.Image = Nothing
            Case languages.spanish
                mnuLanguage.Image = Nothing
        End Select

        ' Both branches set Visible, so calling this again after runMode changes shows or hides
        ' the two buttons accordingly.
        If runMode = runModes.developpement Then
            ' btnVocabulary_Essential is given its text near the end of this method in either
            ' mode, so the label is already in place if the button is later shown.
            btnVocabulary_Essential.Visible = True
            btnKeyboardExtended_Essential.Visible = True
        Else
            btnVocabulary_Essential.Visible = False
            btnKeyboardExtended_Essential.Visible = False
        End If

        'file dialogs
        dlgExportProjectAs.Title = apiMessages_1653
        ' A FileDialog filter must be "description|pattern" pairs separated by "|". A message that
        ' breaks this makes the assignment throw ArgumentException. The rest of the relabelling is
        ' then skipped, since nothing here catches it. The same holds for every Filter assignment
        ' below.
        dlgExportProjectAs.Filter = apiMessages_909

        'entree container
        cmbShapeChoose_MarkerFrame.Items(0) = apiMessages_638 ' "Cercle"
        ' Items(n) replaces the entry at that index, so the designer must already have placed at
        ' least three entries here. Otherwise the assignment throws ArgumentOutOfRangeException.
        ' Replacing in place keeps the item count and the position of every entry.
        cmbShapeChoose_MarkerFrame.Items(1) = apiMessages_639 ' "Carré ouvert"
        cmbShapeChoose_MarkerFrame.Items(2) = apiMessages_640 ' "Carré centré"
        ' Only entry 0 is translated; any further entries of cmbLineWidth_MarkerFrame keep their
        ' designer text.
        cmbLineWidth_MarkerFrame.Items(0) = apiMessages_641 ' "Automatique"
        cmbLineWidth_MarkerFrame.ToolTipText = apiMessages_648 ' "Norme d'épaississement de la ligne des repères"
        cmbSizeMode_MarkerFrame.Items(0) = apiMessages_651 'Taille fixe
        cmbSizeMode_MarkerFrame.Items(1) = apiMessages_652 'Mode automatique

        'contrast container
        cmbStepsShape.Items(0) = apiMessages_676 'Abrupte
        ' Entries 0 to 2 are replaced, so cmbStepsShape must already hold them.
        cmbStepsShape.Items(1) = apiMessages_677 'Lissée
        cmbStepsShape.Items(2) = apiMessages_678 'Linéaire
        ' Five entries, 0 to 4, must exist in cmbCtrSingleLaw before this runs.
        cmbCtrSingleLaw.Items(0) = apiMessages_679 'Normal
        cmbCtrSingleLaw.Items(1) = apiMessages_680 'Automatique
        cmbCtrSingleLaw.Items(2) = apiMessages_681 'Ombres
        cmbCtrSingleLaw.Items(3) = apiMessages_682 'Medianes
        cmbCtrSingleLaw.Items(4) = apiMessages_683 'Lumières
        ' Six entries, 0 to 5, must exist in cmbShadesValue. Entry 5 is also taken from the
        ' message tables, like the others.
        cmbShadesValue.Items(0) = apiMessages_695 'Noir
        cmbShadesValue.Items(1) = apiMessages_696 'Blanc
        cmbShadesValue.Items(2) = apiMessages_697 'Rouge
        cmbShadesValue.Items(3) = apiMessages_698 'Vert
        cmbShadesValue.Items(4) = apiMessages_699 'Autre
        cmbShadesValue.Items(5) = apiMessages_700 '127
        ' Seven entries, 0 to 6, must already exist in cmbFilterChoice.
        cmbFilterChoice.Items(0) = apiMessages_722 'Flou gaussien
        cmbFilterChoice.Items(1) = apiMessages_723 'Netteté image
        cmbFilterChoice.Items(2) = apiMessages_724 'Augmentation des contours
        cmbFilterChoice.Items(3) = apiMessages_725 'Renforcement des contours
        cmbFilterChoice.Items(4) = apiMessages_726 'Relief
        cmbFilterChoice.Items(5) = apiMessages_727 'Flou amplifié
        cmbFilterChoice.Items(6) = apiMessages_728 'Flou spécifique

        'adjust geometry
        cmbZoom.Items(10) = apiMessages_505 'Auto Ajuster
        ' Only entries 10 and 11 are translated, so cmbZoom must hold at least twelve entries.
        ' Entries 0 to 9 keep the text given by the designer.
        cmbZoom.Items(11) = apiMessages_506 'Adaptation à la fenêtre

        'The following section is used to set the language on marker zoom for all functions
        mnuInformations.Text = apiMessages_1244 'Informations
        mnuZoomGlassLock.Text = apiMessages_2103 'Verrouillage loupe
        mnuMarkersZoom.Text = apiMessages_2104 'Ajustement zoom
        ' One message labels four controls, so editing apiMessages_2104 relabels all of them
        ' together.
        btnZoomGlass_Essential.Text = apiMessages_2104 'Ajustement zoom
        btnZoomGlass_All.Text = apiMessages_2104 'Ajustement zoom
        mnuZoomGlassDisplay.Text = apiMessages_2104 'Ajustement zoom

        mnuWebSite.Text = apiMessages_2093
        mnuVideoTutorials.Text = apiMessages_2094
        mnuUserGuide.Text = apiMessages_1547 'Guide d'utilisation

        'popup
        'the following section is used to load menus labels
        mnuGraphicPeek.Text = apiMessages_1450 'Prélèvement de couleur
        mnuScreenCapture.Text = apiMessages_1451 'Capture d'écran
        mnuCopyFromClipboard.Text = apiMessages_1452 'Copier depuis le presse papier
        mnuPDFImport.Text = apiMessages_836 'Import PDF
        mnuInteractivity.Text = apiMessages_530 'Réglages
        mnuAutoSetting.Text = apiMessages_622 'Réglages automatiques
        mnuSettingsCancel.Text = apiMessages_623 'Annuler les modifications
        mnuMediaPrintPrint.Text = apiMessages_552 'Imprimer
        mnuTextBackColor.Text = apiMessages_258 'Couleur d'arrière-plan
        ' The background colours are labelled by the meaning of the mark, not by colour name. The
        ' same message numbers label the matching highlight entries on the text toolbars below.
        mnuTextBackColorYellow.Text = apiMessages_259 'Divers
        mnuTextBackColorRed.Text = apiMessages_265 'Erreur, question, hypothèse
        mnuTextBackColorPink.Text = apiMessages_264 'Correction
        mnuTextBackColorOther.Text = apiMessages_268 'Autre ...
        mnuTextBackColorOrange.Text = apiMessages_263 'Lecture approximative, hors document
        mnuTextBackColorLightGreen.Text = apiMessages_261 'Insertion
        mnuTextBackColorDeepGreen.Text = apiMessages_262 'Lecture quasi certaine
        mnuTextBackColorCyan.Text = apiMessages_260 'Lecture assurée
        mnuTextBackColorCancel.Text = apiMessages_267 'Supprimer la couleur
        mnuTextBackColorBlue.Text = apiMessages_266 'Moins sûr
        mnuTextForeColorBlack.Text = apiMessages_270 'Noir
        mnuTextForeColorBlue.Text = apiMessages_266 'Moins sûr
        mnuTextForeColorGreen.Text = apiMessages_271 'Insertion
        mnuTextForeColorOther.Text = apiMessages_268 'Autre ...
        mnuTextForeColorRed.Text = apiMessages_265 'Erreur, question, hypothèse
        mnuTextShowVRuller.Text = apiMessages_282 'Compter les lignes
        mnuTextList.Text = apiMessages_1453 'Afficher la liste des textes
        mnuShowLinks.Text = apiMessages_1454 'Montrer les liens
        mnuHideLinks.Text = apiMessages_1455 'Cacher les liens
        mnuTranscriptionPrintPrint.Text = apiMessages_552 'Imprimer
        mnuProject.Text = apiMessages_1456 'Projet
        mnuProjectExport.Text = apiMessages_828 'Exporter
        mnuProjectImport.Text = apiMessages_835 'Importer
        mnuProjectList.Text = apiMessages_1457 'Explorer le projet
        mnuDocInfo.Text = apiMessages_1458 'Informations sur le document
        mnuFastNumber.Text = apiMessages_1449 'Numérotation rapide
        mnuLayoutOptions.Text = apiMessages_1448 'Mise en forme
        mnuEulaShow.Text = apiMessages_2117 'Licence EULA

        ' The same command sits on several tab toolbars, and each copy is a separate control.
        ' Every copy needs its own line here, or it keeps its earlier text after a language
        ' change.
        btnScreenCapture_Essential.Text = apiMessages_1443 '"Capture d'écran"
        btnScreenCapture_All.Text = apiMessages_1443 '"Capture d'écran"
        btnScreenCapture_Files.Text = apiMessages_1443 '"Capture d'écran"

        btnNumberLines_Essential.Text = apiMessages_1430 '"Numéroter les lignes"
        btnNumberLines_All.Text = apiMessages_1430 '"Numéroter les lignes"

        btnImageFromClipboard_All.Text = apiMessages_1435 '"Coller depuis le presse papier"
        btnImageFromClipBoard_Files.Text = apiMessages_1435 '"Coller depuis le presse papier"

        mnuMarkersNumberLines.Text = apiMessages_282 '"Numériter les lignes"
        mnuTechnicalService.Text = apiMessages_1012 '"Aide technique"

        'menus - tabs
        tabEssential.Text = apiMessages_1000 '"Général"

        'basic 
        'basicLight
        lblAutoSet.Text = apiMessages_622 '"Automatique"
        lblTransparency.Text = apiMessages_985 '"Transparence"
        lblDark.Text = apiMessages_991 '"Sombre"
        lblGrain.Text = apiMessages_992 '"Hauteur du grain"
        lblContrastNeutral.Text = apiMessages_993 '"Neutre"
        lblLightNeutral.Text = apiMessages_993 '"Neutre"
        lblFilterNeutral.Text = apiMessages_993 '"Neutre"

        ' Adjust alignment
        originalLabelRight = lblContrast.Right
        ' lblContrast.Right was read just above, before any of these three texts change. A new
        ' text can change the label's width and with it Right, so the capture has to stay ahead of
        ' this line or the alignment would be based on the new text's width.
        lblContrast.Text = apiMessages_673 '"Contraste"
        lblLight.Text = apiMessages_995 '"Lumière d'ambiance"
        lblFilterSharpness.Text = apiMessages_999 '"Intensité de réduction du bruit"
        ' All three calls get the same edge read from lblContrast, not each label's own, so the
        ' three labels share one reference edge whatever the lengths of the translated texts.
        LeftAlignLabel(lblContrast, originalLabelRight)
        LeftAlignLabel(lblLight, originalLabelRight)
        LeftAlignLabel(lblFilterSharpness, originalLabelRight)

        btnGraphicPeek_All.Text = apiMessages_968 '"Prélèvement de couleur"
        btnGraphicPeek_Essential.Text = apiMessages_968 '"Prélèvement de couleur"

        btnImplicitUnlink.Text = apiMessages_963 '"Re-Lier les lignes"
        btnImplicitUnlink_Advanced.Text = apiMessages_963 '"Re-Lier les lignes"

        btnOpenMatchingMedia.Text = apiMessages_959 '"Afficher l'image"
        btnOpenMatchingMedia_Essential.Text = apiMessages_959 '"Afficher l'image"
        btnOpenMatchingMedia_Links.Text = apiMessages_959 '"Afficher l'image"
        mnuOpenAssociatedImage.Text = apiMessages_959 '"Afficher l'image"

        ' Export and import appear both here and on the Links toolbar. Both copies use messages
        ' 828 and 835, the same as the project menu entries.
        btnProjectExport.Text = apiMessages_828 '"Exporter"
        btnProjectImport.Text = apiMessages_835 '"Importer"
        btnProjectExport_Links.Text = apiMessages_828 '"Exporter"
        btnProjectImport_Links.Text = apiMessages_835 '"Importer"

        tabAdvanced.Text = apiMessages_944 '"Avancés"

        'Dialogs
        dlgOpenProject.Filter = apiMessages_943 'Champollion project | *.chp
        ' Both dlgOpenProject properties are assigned again near the end of the method, and those
        ' later values are the ones that remain.
        dlgOpenProject.Title = apiMessages_835

        'About
        btnDiagnostics.ToolTipText = apiMessages_165 'Diagnostics
        btnDiagnostics_Advanced.ToolTipText = apiMessages_165 'Diagnostics

        '======================== onglet media
        'menu
        mnuImage.Text = apiMessages_532 '"Image"
        mnuToolDisplay.Text = apiMessages_533 '"Afficher/Cacher les outils"
        mnuFirstMedia.Text = apiMessages_534 '"Premier media"
        mnuPreviousMedia.Text = apiMessages_535 '"Media précédent"
        mnuNextMedia.Text = apiMessages_536 '"Media suivant"
        mnuLastMedia.Text = apiMessages_537 '"Dernier media"
        mnuNewMediaOpen.Text = apiMessages_538 '"Ouvrir nouveau media"
        mnuOpenImage.Text = apiMessages_603 '"Ouvrir une image ..."
        mnuMediaCompare.Text = apiMessages_539 '"Comparer les images"
        mnuMediaCompareHorizontal.Text = apiMessages_540 '"Comparer les images horizontalement"
        mnuMediaCompareVertical.Text = apiMessages_541 '"Comparer les images verticalement"
        mnuMediaSingleView.Text = apiMessages_542 '"Afficher l'image original"
        mnuMediaSort.Text = apiMessages_543 '"Trier par ..."
        mnuMediaSortByName.Text = apiMessages_544 '"Type et Nom"
        mnuMediaSortByDate.Text = apiMessages_545 '"Type et Date"
        mnuMediaSortByType.Text = apiMessages_546 '"Type exclusivement"
        mnuMediaSortBySize.Text = apiMessages_547 '"Type et Poids"
        mnuMediaList.Text = apiMessages_548 '"Liste des media ..."
        mnuMediaSave.Text = apiMessages_315 ' Sauvegarder
        mnuMediaSaveAs.Text = apiMessages_549 '"Sauvegarder sous ..."
        mnuMediaRestore.Text = apiMessages_550 '"Restaurer"
        mnuMarkersFormat.Text = apiMessages_551 '"Format/Police du texte"
        mnuImageExternalEditor.Text = apiMessages_253 '"Traitement externe"
        mnuMediaPageSetup.Text = apiMessages_255 'Mise en page
        mnuMediaPrintPreview.Text = apiMessages_256 'Aperçu avant impression
        mnuMediaPrint.Text = apiMessages_552 'Imprimer

        'menu
        mnuTranscription.Text = apiMessages_553 '"Texte"
        mnuTranscriptionNew.Text = apiMessages_554 '"Nouveau texte"
        mnuTranscriptionOpen.Text = apiMessages_555 '"Ouvrir un autre texte ..."
        mnuTranscriptionSave.Text = apiMessages_252 '"Sauvegarder le texte"
        mnuTranscriptionSaveAs.Text = apiMessages_549 '"Sauvegarder sous ..."
        mnuTextShowVRuller.Text = apiMessages_282 '"Compter les lignes"
        mnuTranscriptionFont.Text = apiMessages_556 '"Format/Police du texte"
        mnuTranscriptionFontSelect.Text = apiMessages_257 '"Sélectionner la police..."
        mnuTranscriptionFontColor.Text = apiMessages_557 '"Couleur du texte"
        mnuTranscriptionBold.Text = apiMessages_558 '"Gras"
        mnuTranscriptionItalic.Text = apiMessages_559 '"Italique"
        mnuTranscriptionUnderline.Text = apiMessages_275 '"Souligné"
        mnuTranscriptionStrikeOut.Text = apiMessages_276 '"Barré"
        mnuTranscriptionExponent.Text = apiMessages_560 '"Exposant"
        mnuTranscriptionIndex.Text = apiMessages_561 '"Indice"
        mnuTranscriptionJustifyLeft.Text = apiMessages_281 '"Aligner à gauche"
        mnuTranscriptionJustifyCenter.Text = apiMessages_280 '"Centrer"
        mnuTranscriptionJustifyRight.Text = apiMessages_279 '"Aligner à droite"
        mnuTextSearch.Text = apiMessages_300 '"Chercher/Remplacer"
        mnuTranscriptionPageSetup.Text = apiMessages_255 'Mise en page
        mnuTranscriptionPrintPreview.Text = apiMessages_256 '"Aperçu avant impression ..."
        mnuTranscriptionPrint.Text = apiMessages_552 'Imprimer
        mnuTranscriptionExternalEditor.Text = apiMessages_253 '"Traitement externe"

        'menu
        mnuDisposition.Text = apiMessages_563 '"Disposition ..."
        mnuDispositionHorizontal.Text = apiMessages_564 '"Horizontal"
        mnuDispositionVertical.Text = apiMessages_565 '"Vertical"
        mnuShowToolBox.Text = apiMessages_566 '"Montrer les outils"

        mnuAboutOptions.Text = apiMessages_567 '"Options"
        mnuAbout.Text = apiMessages_568 '"A propos de ..."
        mnuShowLicenceInfo.Text = apiMessages_569 '"Montrer les informations de licence"

        'dlgOpenFileMedia
        dlgOpenFileMedia.Filter = apiMessages_571 & apiMessages_572 '"Tous les fichiers acceptés |" "*.jpg;*.bmp;*.tiff;*.png;*.gif|"
        ' The filter set just above is the concatenation of two messages. Only the joined string
        ' has to form valid pairs, so a pair may be split across the two messages.
        dlgOpenFileMedia.Title = apiMessages_573

        'menu
        mnuContrast.Text = apiMessages_574
        mnuCtrAddPoint.Text = apiMessages_575 '"Ajouter un point"
        mnuCtrDelPoint.Text = apiMessages_576 '"Supprimer le point"
        mnuCtrSaveAs.Text = apiMessages_549 ' Sauvegarder sous ...
        mnuCtrSave.Text = apiMessages_315 ' Sauvegarder
        mnuCtrLoad.Text = apiMessages_577 '"Charger la courbe"
        mnuCtrLawManage.Text = apiMessages_578 '"Gestion des tables de contraste ..."
        mnuCtrReset.Text = apiMessages_579 ' Apply a neutral contrast law

        'dlgsaveMediaAs
        dlgSaveMediaAs.Filter = apiMessages_581 '"Image Bmp (*.bmp)|*.bmp|Image Jpg (*.jpg)|*.jpg|Image Tiff (*.tiff)|*.tiff|Image GIF (*.gif)|*.gif|Image PNG (*.png)|*.png"
        ' FilterIndex counts the pairs of the filter above from 1, in the order the message gives
        ' them. Reordering the pairs in a translation changes which format an index stands for.
        dlgSaveMediaAs.Title = apiMessages_582

        'dlgOpenFileText
        dlgOpenFileText.Filter = apiMessages_584 '"Texte enrichi (RichText) (*.rtf)|*.rtf|HTML (*.htm)|*.htm|Tous les formats pris en charge ...|*.doc; *.dot; *.rtf; *.htm; *.html|Document Microsoft Word|*.doc|Fichier Texte (*.txt)|*.txt|"
        dlgOpenFileText.Title = apiMessages_585

        'dlgSaveTextAs
        dlgSaveTextAs.Filter = apiMessages_587 '"Document Microsoft Word (*.doc)|*.doc|Texte enrichi (RichText) (*.rtf)|*.rtf|HTML (*.htm)|*.htm|Fichier Texte (*.txt)|*.txt"
        dlgSaveTextAs.Title = apiMessages_588

        'menu
        mnuVrullerEveryLine.Text = apiMessages_589 ' "Numéroter toutes les lignes"
        mnuVruller5linesComplete.Text = apiMessages_590 ' "Numéroter les lignes multiples de 5"
        mnuVruller5linesPartial.Text = apiMessages_591 ' "Compléter la liste jusqu'à la ligne 5 "
        mnuVruller10Lines.Text = apiMessages_592 ' "Numéroter les lignes 10 par 10"
        mnuVrullerShowTicks.Text = apiMessages_593 ' "Montrer les graduations"

        'menu
        mnuMarkerAdd.Text = apiMessages_594 '"Ajouter un repère"
        mnuMarkerFormat.Text = apiMessages_595 'Mise en forme des repères
        mnuMarkerText.Text = apiMessages_596 ' "Editer le texte"
        mnuMarkerDelete.Text = apiMessages_156 ' Supprimer
        mnuHideMarkers.Text = apiMessages_597
        mnuShowMarkers.Text = apiMessages_598
        mnuPageBreakModify.Text = apiMessages_599 '"Editer la rupture de page"
        mnuPageBreakDelete.Text = apiMessages_156 ' Supprimer

        'Ntify icon
        ntiMain.Text = apiMessages_601 'Champollion ... agrandir l'interface

        'tab page title
        tabMediaMenuAll.Text = apiMessages_602 '"Tout"

        'buttons in tab media tools - essential mode
        tabMediaEssential.Text = apiMessages_1000 'Général

        'buttons in media tools - miscellaneous
        tStripMedia.Text = apiMessages_603 ' "Image"
        ' For btnMainSplitHorizontal_Essential the Tag and Text given here are assigned again
        ' further down in the disposition section. For btnMainSplitHorizontal_All these values are
        ' the ones that remain.
        btnMainSplitHorizontal_Essential.Tag = ""
        btnMainSplitHorizontal_Essential.Text = apiMessages_605 ' "Afficher horizontalement"
        btnMainSplitHorizontal_All.Tag = ""
        btnMainSplitHorizontal_All.Text = apiMessages_605 ' "Afficher horizontalement"
        btnMainSplitVertical_Essential.Text = apiMessages_604 ' "Afficher verticalement"
        btnMainSplitVertical_All.Text = apiMessages_604 ' "Afficher verticalement"
        btnShowTools_All.Text = apiMessages_606 '"Afficher/Cacher les outils"
        btnShowTools_All.ToolTipText = apiMessages_606 '"Afficher/Cacher les outils"
        btnFirstMedia_All.Text = apiMessages_534 ' "Premier document"

        'buttons in media tools - navigation
        btnPreviousMedia_Essential.Text = apiMessages_607 '"Document précédent"
        btnPreviousMedia_All.Text = apiMessages_607 '"Document précédent"
        btnAddMedia_Essential.Text = apiMessages_603 ' "Ouvrir une nouvelle image"
        btnAddMedia_All.Text = apiMessages_603 ' "Ouvrir une nouvelle image"
        btnNextMedia_Essential.Text = apiMessages_608 ' "Document suivant"
        btnNextMedia_All.Text = apiMessages_608 ' "Document suivant"
        btnLastMedia_All.Text = apiMessages_537 ' "Dernier document"
        btnPictureCompare_Essential.Text = apiMessages_609 ' "Comparer les images"
        btnPictureCompare_All.Text = apiMessages_609 ' "Comparer les images"
        mnuMainDisplayNormal_Essential.Text = apiMessages_542 ' "Afficher l'image originale"
        mnuMainDisplayNormal_All.Text = apiMessages_542 ' "Afficher l'image originale"
        mnuMainDisplayVCompare_All.Text = apiMessages_610 ' "Comparer les images verticalement"
        mnuMainDisplayHCompare_Essential.Text = apiMessages_611 ' "Comparer les images horizontalement"
        mnuMainDisplayHCompare_All.Text = apiMessages_611 ' "Comparer les images horizontalement"

        'buttons in media tools - sort
        btnSortMedia_All.Text = apiMessages_543 ' "Trier par ..."
        btnSortMedia_Essential.Text = apiMessages_543 ' "Trier par ..."
        mnuMediaSortByName_All.Text = apiMessages_612 ' "Type et Nom"
        mnuMediaSortByType_All.Text = apiMessages_613 ' "Type exclusivement"
        mnuMediaSortByDate_All.Text = apiMessages_614 ' "Type et Date"
        mnuMediaSortBySize_All.Text = apiMessages_615 ' "Type et Poids"
        mnuMediaList_All.Text = apiMessages_616 ' "Liste des media ..."

        'buttons in media tools - save
        btnImageExternalEditor_All.Text = apiMessages_617 ' "Traitement externe"
        btnSave_Essential.Text = apiMessages_618 '"Sauvegarder l'image"
        btnSave_All.Text = apiMessages_618 '"Sauvegarder l'image"
        btnSaveAs_All.Text = apiMessages_549 ' "Sauvegarder sous ..."
        btnFileRestore_Essential.Text = apiMessages_619 ' "Restaurer"
        btnFileRestore_All.Text = apiMessages_619 ' "Restaurer"

        'buttons in media tools - print
        btnPrintDocument_Essential.Text = apiMessages_254 'Imprimer
        btnPrintDocument_All.Text = apiMessages_254 'Imprimer
        mnuDocPageSetup_All.Text = apiMessages_255 'Mise en page
        mnuDocPrintPreview_All.Text = apiMessages_256 '"Aperçu avant impression ..."
        mnuDocPrint_All.Text = apiMessages_620 'Imprimer

        'buttons in media tools - others
        btnNumberMedia_All.Text = apiMessages_621 '"Numéroter les documents"
        btnAutoExposure_All.Text = apiMessages_622 '"Réglages automatiques"
        btnSettingsDefault_All.Text = apiMessages_623 '"Annuler les modifications"
        btnMarkers_All.Text = apiMessages_511 '"Repères"
        btnShowMarkers_All.Text = apiMessages_624 '"Style d'affichage"
        mnuShowLineMarkers_All.Text = apiMessages_625 '"Repères en regard de ligne"
        mnuShowGenericMarkers_All.Text = apiMessages_626 '"Tout à gauche"
        btnInteractivity_Essential.Text = apiMessages_627 'Réglages
        ' ToolTipText is set alongside Text, so the tooltip of these buttons follows the language
        ' as well.
        btnInteractivity_Essential.ToolTipText = apiMessages_627 'Réglages
        btnInteractivity_All.Text = apiMessages_627 'Réglages
        btnInteractivity_All.ToolTipText = apiMessages_627 'Réglages
        mnuEnlightText_All.Text = apiMessages_628 '"Sur quoi porte vos réglages"
        mnuEnlightMarker_All.Text = apiMessages_514 '"Les repères ?"
        mnuShowText_All.Text = apiMessages_517 '"Le document ?"
        mnuInteractivitySettings_All.Text = apiMessages_629 '"Plus de réglages ..."
        btnSkinChoose_All.Text = apiMessages_630 'Choisir le fond ...

        '== tab page disposition
        tabMediaDisposition.Text = apiMessages_631 '"Disposition des documents"
        tStripDisposition.Text = apiMessages_603 ' "Image"
        ' These controls are assigned again here, and the later assignment wins.
        ' btnMainSplitHorizontal_Essential ends with Tag apiMessages_604 and Text apiMessages_605,
        ' while btnMainSplitHorizontal_All keeps the empty Tag set earlier. The Tag holds the same
        ' message that labels the vertical split buttons.
        btnMainSplitHorizontal_Essential.Tag = apiMessages_604
        btnMainSplitHorizontal_Essential.Text = apiMessages_605
        btnMainSplitHorizontal_Essential.ToolTipText = apiMessages_605
        btnMainSplitHorizontal_Disposition.Tag = apiMessages_604
        btnMainSplitHorizontal_Disposition.Text = apiMessages_605
        btnMainSplitHorizontal_Disposition.ToolTipText = apiMessages_605
        btnMainSplitVertical_Disposition.Text = apiMessages_604 ' "Afficher verticalement"
        btnShowTools_Disposition.Text = apiMessages_606 '"Afficher/Cacher les outils"
        btnShowTools_Disposition.ToolTipText = apiMessages_606 '"Afficher/Cacher les outils"
        btnPictureCompare_Disposition.Text = apiMessages_609 ' "Comparer les images"
        mnuMainDisplayNormal_Disposition.Text = apiMessages_542 ' "Afficher l'image originale"
        mnuMainDisplayVCompare_Disposition.Text = apiMessages_610 ' "Comparer les images verticalement"
        mnuMainDisplayHCompare_Disposition.Text = apiMessages_611 ' "Comparer les images horizontalement"
        btnSortMedia_Disposition.Text = apiMessages_543 ' "Trier par ..."
        mnuMediaSortByName_Disposition.Text = apiMessages_612 ' "Type et Nom"
        mnuMediaSortByType_Disposition.Text = apiMessages_613 ' "Type exclusivement"
        mnuMediaSortByDate_Disposition.Text = apiMessages_614 ' "Type et Date"
        mnuMediaSortBySize_Disposition.Text = apiMessages_615 ' "Type et Poids"
        mnuMediaList_Disposition.Text = apiMessages_616 ' "Liste des media ..."
        btnSkinChoose_Disposition.Text = apiMessages_630 'Choisir le fond ...

        '== tab page media list
        tabMediaList.Text = apiMessages_632 '"Gestion des images"
        tStripMediaEssential.Text = apiMessages_603 ' "Image"
        tStripMediaList.Text = apiMessages_603 ' "Image"
        btnFirstMedia_mediaList.Text = apiMessages_534 ' "Premier document"
        btnPreviousMedia_mediaList.Text = apiMessages_607 '"Document précédent"
        btnAddMedia_mediaList.Text = apiMessages_603 ' "Ouvrir une nouvelle image"
        btnNextMedia_mediaList.Text = apiMessages_608 ' "Document suivant"
        btnLastMedia_mediaList.Text = apiMessages_537 ' "Dernier document"
        btnSortMedia_mediaList.Text = apiMessages_543 ' "Trier par ..."
        mnuMediaSortByName_mediaList.Text = apiMessages_612 ' "Type et Nom"
        mnuMediaSortByType_mediaList.Text = apiMessages_613 ' "Type exclusivement"
        mnuMediaSortByDate_mediaList.Text = apiMessages_614 ' "Type et Date"
        mnuMediaSortBySize_mediaList.Text = apiMessages_615 ' "Type et Poids"
        mnuMediaList_mediaList.Text = apiMessages_616 ' "Liste des media ..."

        '== tab page media settings
        tabMediaSettings.Text = apiMessages_629 '"Réglages"
        tStripSettings.Text = apiMessages_603 ' "Image"
        btnShowTools_Settings.Text = apiMessages_606 '"Afficher/Cacher les outils"
        btnShowTools_Settings.ToolTipText = apiMessages_606 '"Afficher/Cacher les outils"
        btnPictureCompare_Settings.Text = apiMessages_609 ' "Comparer les images"
        mnuMainDisplayNormal_Settings.Text = apiMessages_542 ' "Afficher l'image originale"
        mnuMainDisplayVCompare_Settings.Text = apiMessages_610 ' "Comparer les images verticalement"
        mnuMainDisplayHCompare_Settings.Text = apiMessages_611 ' "Comparer les images horizontalement"
        btnFileRestore_Settings.Text = apiMessages_619 '"Restaurer"
        btnPrintDocument_Settings.Text = apiMessages_254 'Imprimer
        mnuDocPageSetup_Settings.Text = apiMessages_255 'Mise en page
        mnuDocPrintPreview_Settings.Text = apiMessages_256 '"Aperçu avant impression ..."
        mnuDocPrint_Settings.Text = apiMessages_620 'Imprimer
        btnAutoExposure_Settings.Text = apiMessages_622 '"Réglages automatiques"
        btnSettingsDefault_Settings.Text = apiMessages_623 '"Annuler les modifications"

        '== tab page media files
        tabMediaFiles.Text = apiMessages_633 '"Gestion des fichiers"
        tStripMediaFiles.Text = apiMessages_603 ' "Image"
        btnAddMedia_mediaFiles.Text = apiMessages_603 ' "Ouvrir une nouvelle image"
        btnSortMedia_mediaFiles.Text = apiMessages_543 ' "Trier par ..."
        mnuMediaSortByName_mediaFiles.Text = apiMessages_612 ' "Type et Nom"
        mnuMediaSortByType_mediaFiles.Text = apiMessages_613 ' "Type exclusivement"
        mnuMediaSortByDate_mediaFiles.Text = apiMessages_614 ' "Type et Date"
        mnuMediaSortBySize_mediaFiles.Text = apiMessages_615 ' "Type et Poids"
        mnuMediaList_mediaFiles.Text = apiMessages_616 ' "Liste des media ..."
        btnImageExternalEditor_mediaFiles.Text = apiMessages_617 ' "Traitement externe"
        btnSave_mediaFiles.Text = apiMessages_618 '"Sauvegarder l'image"
        btnSaveAs_mediaFiles.Text = apiMessages_549 ' "Sauvegarder sous ..."
        btnFileRestore_mediaFiles.Text = apiMessages_619 ' "Restaurer"
        btnPrintDocument_mediaFiles.Text = apiMessages_254 'Imprimer
        mnuDocPageSetup_mediaFiles.Text = apiMessages_255 'Mise en page
        mnuDocPrintPreview_mediaFiles.Text = apiMessages_256 '"Aperçu avant impression ..."
        mnuDocPrint_mediaFiles.Text = apiMessages_620 'Imprimer

        '== tab page Markers
        tabMarkers.Text = apiMessages_634 '"Numérotation"
        tStripMarkerFrame.Text = apiMessages_251 '"Texte"
        btnNextMenu_MarkerFrame.Text = apiMessages_635 '"Repères"
        btnMarkers_MarkerFrame.Text = apiMessages_635 '"Repères"
        btnApplyFrameAll_MarkerFrame.Text = apiMessages_636 '"Appliquer à tous les repères"
        btnLineColor_MarkerFrame.Text = apiMessages_637 '"Couleur de tracé"
        btnShowBackGroundColor_MarkerFrame.Text = apiMessages_649 '"Afficher le fond des repères"
        btnBackGroundColor_MarkerFrame.Text = apiMessages_650 '"Couleur de fond"
        btnOpenLinkedText_MarkerFrame.Text = apiMessages_653 '"Afficher le texte lié"

        'markers modify 
        tStripMarkersModify.Text = apiMessages_603 '"Image"
        btnNextMenu_MarkersModify.Text = apiMessages_634 '"Numérotation"
        btnMarkers_MarkersModify.Text = apiMessages_635 '"Repères"
        btnApplyFontAll_MarkersModify.Text = apiMessages_636 '"Appliquer à tous les repères"
        btnMarkerAdd_MarkersModify.Text = apiMessages_594 '"Ajouter un repère"
        btnMarkerDelete_MarkersModify.Text = apiMessages_654 '"Supprimer le repère"
        btnAddNextMarker_MarkersModify.Text = apiMessages_655 '"Ajouter au repère suivant"
        btnOffsetRecord_MarkersModify.Text = apiMessages_656 '"Enregistrer le décalage visuel"
        btnOffsetReset_MarkersModify.Text = apiMessages_657 '"Remise à zéro du décalage visuel"
        btnMarkerLink_MarkersModify.Text = apiMessages_658 '"Lier la ligne au texte"
        btnMarkerUnlink_MarkersModify.Text = apiMessages_659 '"Dissocier la ligne et le texte"
        btnMarkerLinkAll_MarkersModify.Text = apiMessages_660 '"Remettre tous les liens"
        btnMarkerFont_MarkersModify.Text = apiMessages_257 '"Sélectionner la police..."
        btnMarkerFontColor_MarkersModify.Text = apiMessages_269 '"Couleur de texte"
        btnOpenLinkedText_MarkersModify.Text = apiMessages_653 '"Afficher le texte lié"

        'markers show
        tStripMarkersShow.Text = apiMessages_603 ' "Image"
        btnNextMenu_MarkersShow.Text = apiMessages_635 '"Repères"
        btnMarkers_MarkersShow.Text = apiMessages_511 '"Repères"
        btnMarkerAdd_MarkersShow.Text = apiMessages_594 '"Ajouter un repère"
        btnShowMarkers_MarkersShow.Text = apiMessages_624 '"Style d'affichage"
        mnuShowLineMarkers_MarkersShow.Text = apiMessages_625 '"Repères en regard de ligne"
        mnuShowGenericMarkers_MarkersShow.Text = apiMessages_626 '"Tout à gauche"
        btnPreviousMarker_MarkersShow.Text = apiMessages_661 '"Repère précédent"
        btnFindMarker_MarkersShow.Text = apiMessages_662 '"Retrouver un repère"
        btnNextMarker_MarkersShow.Text = apiMessages_663 '"Repère suivant"
        btnInteractivity_MarkersShow.Text = apiMessages_627 'Réglages
        btnInteractivity_MarkersShow.ToolTipText = apiMessages_627 'Réglages
        mnuEnlightText_MarkersShow.Text = apiMessages_628 '"Sur quoi porte vos réglages"
        mnuEnlightMarker_MarkersShow.Text = apiMessages_514 '"Les repères ?"
        mnuShowText_MarkersShow.Text = apiMessages_517 '"Le document ?"
        mnuInteractivitySettings_MarkersShow.Text = apiMessages_629 '"Plus de réglages ..."
        btnOpenLinkedText_MarkersShow.Text = apiMessages_653 '"Afficher le texte lié"

        '== Toolbarmedia
        ' TstripSettings
        btnUndo.Text = apiMessages_666 ' "Annuler la modification"
        btnUndo.ToolTipText = apiMessages_666 ' "Annuler la modification"
        btnRedo.Text = apiMessages_667 ' "Refaire la modification"
        btnKeepSettings.Text = apiMessages_668 ' "Appliquer les modifications de zoom et d'interactivité"
        btnKeepSettings.ToolTipText = apiMessages_668 '"Appliquer les modifications de zoom et d'interactivité"
        btnLeaveSettings.Text = apiMessages_669 ' "Quitter le mode Réglage"
        btnSaveSettings.Text = apiMessages_670 ' "Sauvegarder les réglages"
        btnLoadSettings.Text = apiMessages_671 ' "Charger les réglages"
        btnManageSettings.Text = apiMessages_672 ' "Gérer le stockage des réglages"

        '== contrast
        tabPageContrast.Text = apiMessages_673 'Contraste
        chkAdvancedContrast.Text = apiMessages_674 'Contraste avancé
        ' The sliders of this window take their caption through pText, not Text, so a slider added
        ' to this method needs pText assigned.
        extSlBandWidth.pText = apiMessages_675 'Abruptness
        extSlContrastSimple.pText = apiMessages_673 'Contraste
        rdContrastBySteps.Text = apiMessages_684 'Contraste par palier
        rdContrastSimple.Text = apiMessages_685 'Contraste simple

        '== soft light
        tabPageLight.Text = apiMessages_686 '"Lumière"
        rdShadeEnlightByGrey.Text = apiMessages_687 '"Eclaircir l'ombre en gris"
        rdShadeEnlightByColor.Text = apiMessages_688 '"Eclaircir l'ombre en couleur"
        rdTransitionStrict.Text = apiMessages_689 '"Transition stricte"
        rdTransitionSmooth.Text = apiMessages_690 '"Transition douce"
        btnShadeEnlightColorPeek.Text = apiMessages_458 '"Prélever la couleur"
        lblShadeEnlightEnlightColor.Text = apiMessages_691 '"Mélanger avec"
        lblShadeEnlightSelectedColor.Text = apiMessages_692 '"Couleur à éclaircir"
        chkShadeEnlight.Text = apiMessages_693 '"Eclaircir l'ombre en couleur"
        chkChromaScaleSymetrize.Text = apiMessages_694 '"Symétriser le ton moyen"
        chkInvert.Text = apiMessages_516 '"Inverser le contraste < 12 %"
        chkGradesValues.Text = apiMessages_701 '"Afficher les valeurs"
        extSlShadeEnlightLuminosity.pText = apiMessages_702 '"Luminosité"
        extSlShadeSelectivity.pText = apiMessages_703 '"Sélectivité"
        extSlScalePeriod.pText = apiMessages_704 '"Longueur de la gamme"
        extSlSaturation.pText = apiMessages_705 '"Saturation"
        extSlLuminosity.pText = apiMessages_702 '"Luminosité "

        '== Measures
        tabMeasure.Text = apiMessages_706 'Mesures
        ' The four messages are joined with vbNewLine, a carriage return plus line feed, giving a
        ' four-line text. Both boxes get the same text, and any content they held before is
        ' replaced.
        txtPostMeasure.Text = apiMessages_708 & vbNewLine & apiMessages_709 & vbNewLine & apiMessages_710 & vbNewLine & apiMessages_711
        txtPreMeasure.Text = apiMessages_708 & vbNewLine & apiMessages_709 & vbNewLine & apiMessages_710 & vbNewLine & apiMessages_711
        chkPostGray.Text = apiMessages_712 '"Montrer le profil"
        chkPostLog.Text = apiMessages_713 '"Montrer en échelle logarithmique"
        ' These check boxes reuse messages 265, 266 and 271, which also label the red, blue and
        ' green entries of the text-colour menus. Editing one of those messages changes both
        ' places.
        chkPostBlue.Text = apiMessages_266 'Moins sûr
        chkPostGreen.Text = apiMessages_271 'Insertion
        chkPostRed.Text = apiMessages_265 'Erreur, question, hypothèse
        chkPreGray.Text = apiMessages_712 '"Montrer le profil"
        chkPreLog.Text = apiMessages_713 '"Montrer en échelle logarithmique"
        chkPreBlue.Text = apiMessages_266 'Moins sûr
        chkPreGreen.Text = apiMessages_271 'Insertion
        chkPreRed.Text = apiMessages_265 'Erreur, question, hypothèse
        Label2.Text = apiMessages_714 '"Avant une modification des réglages"
        Label1.Text = apiMessages_715 '"Après une modification des réglages"

        '== filters
        tabFilters.Text = apiMessages_716 'Filtres
        eslEffectRatio.pText = apiMessages_717 '"Mélange avec le contraste"
        extSlFilterPasses.pText = apiMessages_718 '"Nombre de passes"
        eSlFilterSelectivity.pText = apiMessages_703 '"Sélectivité"
        eSlFilterRadius.pText = apiMessages_719 '"Rayon d'action des passes"
        chkFilterAdvanced.Text = apiMessages_720 'réglages avancés
        chkFilterApply.Text = apiMessages_721 'Appliquer
        '== ink
        tabInk.Text = apiMessages_729 '"Encres"
        tabInk.ToolTipText = apiMessages_730 '"Encres"
        btnInkAdvancedSettings.Text = apiMessages_720 '"réglages avancés"
        btnShowInkProgress.Text = apiMessages_731 '"Montrer le déplacement vers ..."
        lblInkLocationProgress.Text = apiMessages_732 '"Cheminement des couleurs vers le papier :"
        btnInkUnify_Ext.Text = apiMessages_733 '"Unifier le contraste"
        btnInkShade_Ext.Text = apiMessages_734 '"Assombrir les couleurs"
        btnInkPeek_Ext.Text = apiMessages_735 '"Prélever les valeurs de l'image"
        eslInkPlain_Ext.pText = apiMessages_736 '"Encre de caviarde"
        eslInkEdge_Ext.pText = apiMessages_737 '"Encre du tracé"
        eslInkBorder_Ext.pText = apiMessages_738 '"Encre cachée"
        eslPaperRatio.pText = apiMessages_739 '"Mélange avec la couleur du papier"
        rdInkFull.Text = apiMessages_740 '"Complet"
        rdInkSimple.Text = apiMessages_741 '"Simplifié"
        btnInkUnify.Text = apiMessages_733 '"Unifier le contraste"
        btnInkShade.Text = apiMessages_734
        btnInkPlainColorModify.Text = apiMessages_742 '"Modifier la couleur"
        btnInkBorderColorModify.Text = apiMessages_742 '"Modifier la couleur"
        lblTitleInnerInk.Text = apiMessages_743 '"Encre de l'intérieur et de la bordure"
        lblTitleBoundaryInk.Text = apiMessages_744 '"Encre du tracé"
        btnPaperColor.Text = apiMessages_742 '"Modifier la couleur"
        lblTitlePaperColor.Text = apiMessages_745 '"Couleur du papier"
        btnInkEdgeColorModify.Text = apiMessages_742 '"Modifier la couleur"
        lblTitleInkBoundary.Text = apiMessages_746 '"Encre du tracé"
        btnInkSettings.Text = apiMessages_747 '"Réglages | aide"
        btnInkPeek.Text = apiMessages_458 ' "Renforcer le prélèvement"
        extSlInkPath.pText = apiMessages_736 ' "Encre de contour"
        extSlPaperMix.pText = apiMessages_748 ' "Mélanger avec le papier :"
        extSlInkMix.pText = apiMessages_736 ' "Mélanger avec l'encre :"
        'tab page Analysis
        tabContrastByZones.Text = apiMessages_749 '"Analyse"
        extSlAutoLum.pText = apiMessages_750 ' "Luminosité"
        extSlAutoCtr.pText = apiMessages_750 ' "Contraste"
        chkAutoCtrByZone.Text = apiMessages_751 ' "Contraste automatique par zone"
        chkAutoLumByZone.Text = apiMessages_752 ' "Luminosité automatique par zone"
        chkContrastByZones.Text = apiMessages_753 ' "Montrer les zones du document"

        'Geometry tab page
        tabGeometry.Text = apiMessages_754 ' "Géométrie"
        chkGridRows.Text = apiMessages_755 ' "Montrer la grille de lignes"
        eslGrid.pText = apiMessages_756 ' "Interligne"
        chkGeometryDisplayMarkers.Text = apiMessages_757 ' "Montrer les repères graphiques"
        chkGeometryPreview.Text = apiMessages_491 ' "Montrer le résultat "
        ' These size labels are reset to a bare " x " that is not taken from the message tables,
        ' so any sizes shown before a language change are cleared. lblSourceSize also loses its
        ' Tag.
        lblDestinationSize.Text = " x "
        lblSourceSize.Tag = ""
        lblSourceSize.Text = " x "
        lblFinalSize.Text = apiMessages_759 ' "DIMENSIONS FINALES = "
        lblOriginalSize.Text = apiMessages_760 ' "TAILLE ORIGINALE = "
        chkKeepVertical.Text = apiMessages_761 ' "Conserver les proportions verticales"
        chkKeepHorizontal.Text = apiMessages_762 ' "Conserver les proportions horizontales"
        eslFineRotation.pText = apiMessages_763 ' "Réglage fin : angle de rotation"
        eslRotation.pText = apiMessages_764 ' "Réglage grossier : numéro du réglage"
        lblMediaName.Text = apiMessages_493 ' "Nom de l'image"
        hScrZoomRatio.pText = apiMessages_494 ' "Hauteur du zoom :"
        rdZoomMan.Text = apiMessages_507 '"Manuel"
        rdAutoZoom.Text = apiMessages_508 '"Automatique"

        '== Tab Page Transcription All
        '==Toolbar
        tabTextAll.Text = apiMessages_602
        tabTextEssential.Text = apiMessages_1000 'Général
        tStripTranscript_All.Text = apiMessages_251
        btnHideLinks_All.Text = apiMessages_765 '"Cacher les liens"
        btnHideLinks_Essential.Text = apiMessages_765 '"Cacher les liens"
        btnShowLinks_All.Text = apiMessages_766 '"Montrer les liens"
        btnShowLinks_Essential.Text = apiMessages_766 '"Montrer les liens"
        btnTextNew_Essential.Text = apiMessages_554 '"Nouveau texte"
        btnTextNew_All.Text = apiMessages_554 ' "Nouveau texte"
        btnTextSave_All.Text = apiMessages_252 ' "Sauvegarder le texte"
        btnTextSave_Essential.Text = apiMessages_252 ' "Sauvegarder le texte"
        btnTextSaveAs_All.Text = apiMessages_549 ' "Sauvegarder sous ..."
        btnTextLoad_All.Text = apiMessages_555 ' "Ouvrir un autre texte ..."
        btnTextLoad_Essential.Text = apiMessages_555 ' "Ouvrir un autre texte ..."
        btnTextList.Text = apiMessages_767 ' "Afficher la liste des textes"
        btnTextList_Essential.Text = apiMessages_767 ' "Afficher la liste des textes"

        btnPrintDialog_All.Text = apiMessages_254
        btnPrintDialog_Essential.Text = apiMessages_254
        mnuTranscriptPageSetup_All.Text = apiMessages_255
        mnuTranscriptPrintPreview_All.Text = apiMessages_256
        mnuTranscriptPrint_All.Text = apiMessages_254
        mnuTranscriptPrint_All.ToolTipText = apiMessages_254
        btnRtfExternalEditor_All.Text = apiMessages_253 ' "Traitement externe"
        '==Toolbar Caractère
        btnFontSelect_All.Text = apiMessages_257 ' "Sélectionner la police..."
        btnFontSelect_Essential.Text = apiMessages_257 ' "Sélectionner la police..."
        btnTextBackgroundColor_All.Text = apiMessages_258 '"Couleur d'arrière-plan"
        btnTextBackGroundColor_Essential.Text = apiMessages_258 '"Couleur d'arrière-plan"
        mnuEnlightYellow_All.Text = apiMessages_259 '"Divers
        mnuEnlightYellow_Essential.Text = apiMessages_259 '"Divers
        mnuEnlightCyan_All.Text = apiMessages_260 '"Lecture assurée
        mnuEnlightCyan_Essential.Text = apiMessages_260 '"Lecture assurée
        mnuEnlightLightGreen_All.Text = apiMessages_261 '"Insertion
        mnuEnlightDeepGreen_All.Text = apiMessages_262 '"Lecture quasi certaine
        mnuEnlightOrange_All.Text = apiMessages_263 '"Lecture approximative, hors document
        mnuEnlightPink_All.Text = apiMessages_264 '"Correction
        mnuEnlightPink_Essential.Text = apiMessages_264 '"Correction
        mnuEnlightRed_All.Text = apiMessages_265 '"Erreur, question, hypothèse
        mnuEnlightBlue_All.Text = apiMessages_266 '"Moins sûr
        mnuEnlightCancel_All.Text = apiMessages_267 '"Supprimer la couleur
        mnuEnlightCancel_Essential.Text = apiMessages_267 '"Supprimer la couleur
        mnuEnlightOther_All.Text = apiMessages_268 '"Autre ...
        mnuEnlightOther_Essential.Text = apiMessages_268 '"Autre ...
        btnTextColor_All.Text = apiMessages_269 '"Couleur de texte"
        mnuSetForeColorBlack_All.Text = apiMessages_270 '"Noir
        mnuSetForeColorRed_All.Text = apiMessages_265 '"Erreur, question, hypothèse
        mnuSetForeColorGreen_All.Text = apiMessages_271 '"Insertion
        mnuSetForeColorBlue_All.Text = apiMessages_266 '"Moins sûr
        mnuSetForeColorOther_All.Text = apiMessages_272 '"Autre ...
        btnBold_All.Text = apiMessages_273 '"Gras"
        btnItalic_All.Text = apiMessages_274 '"Italique"
        btnUnderline_All.Text = apiMessages_275 '"Souligné"
        btnStrike_All.Text = apiMessages_276 '"Barré"
        btnExp_All.Text = apiMessages_277 '"Exposant"
        btnIndex_All.Text = apiMessages_278 '"Indice"
        '==Toolbar Paragraphe
        btnJustifyRight_All.Text = apiMessages_279 '"Aligner à droite"
        btnJustifyCenter_All.Text = apiMessages_280 '"Centrer"
        btnJustifyLeft_All.Text = apiMessages_281 '"Aligner à gauche"
        btnLineCount_All.Text = apiMessages_282 '"Compter les lignes"
        btnLineCount_Essential.Text = apiMessages_282 '"Compter les lignes"
        '== Toolbar Edition ...
        btnSearchReplace_All.Text = apiMessages_300 '"Chercher/Remplacer"
        btnSearchReplace_Essential.Text = apiMessages_300 '"Chercher/Remplacer"
        btnPageBreakSelect_All.Text = apiMessages_768 '"Sélectionner le folio
        btnPageBreakSelect_Essential.Text = apiMessages_768 '"Sélectionner le folio
        mnuNextFolio_All.Text = apiMessages_769 '"Folio suivant
        mnuNextView_All.Text = apiMessages_770 '"Document suivant
        mnuCustomPageBreak_All.Text = apiMessages_771 '"Saut de page personnalisé...
        btnDocDescription_All.Text = apiMessages_772 '"Informations sur le document
        btnDocDescription_Essential.Text = apiMessages_772

        '== Tab Page Transcription File
        tabTextFile.Text = apiMessages_633 '"Gestion des fichiers"
        '==Toolbar
        tStripTranscript_File.Text = apiMessages_251 '"Texte"
        btnTextNew_File.Text = apiMessages_554 '"Nouveau texte"
        btnTextLoad_File.Text = apiMessages_555 '"Ouvrir un autre texte ..."
        btnTextSave_File.Text = apiMessages_252 '"Sauvegarder le texte"
        btnTextSaveAs_File.Text = apiMessages_549 '"Sauvegarder sous ..."
        btnRtfExternalEditor_File.Text = apiMessages_253 '"Traitement externe"

        btnPrintDialog_File.Text = apiMessages_254
        mnuTranscriptPageSetup_File.Text = apiMessages_255
        mnuTranscriptPrintPreview_File.Text = apiMessages_256
        mnuTranscriptPrint_File.Text = apiMessages_254
        mnuTranscriptPrint_File.ToolTipText = apiMessages_254
        '=== Toolbar Edition ...
        btnSearchReplace_File.Text = apiMessages_300 '"Chercher/Remplacer"
        btnDocDescription_File.Text = apiMessages_772 '"Informations sur le document

        '== Tab Page Text Font
        tabTextFont.Text = apiMessages_773 '"Format/Police du texte"
        tStripTranscript_Font.Text = apiMessages_251
        btnFontSelect_Font.Text = apiMessages_257 '"Sélectionner la police..."
        btnTextColor_Font.Text = apiMessages_269 '"Couleur de texte"
        mnuSetForeColorBlack_Font.Text = apiMessages_270 '"Noir"
        mnuSetForeColorRed_Font.Text = apiMessages_265 '"Erreur, question, hypothèse"
        mnuSetForeColorGreen_Font.Text = apiMessages_271 '"Insertion"
        mnuSetForeColorBlue_Font.Text = apiMessages_266 '"Moins sûr"
        mnuSetForeColorOther_Font.Text = apiMessages_272 '"Autre ..."
        btnTextBackgroundColor_Font.Text = apiMessages_258 '"Couleur d'arrière-plan"
        mnuEnlightYellow_Font.Text = apiMessages_259 '"Divers"
        mnuEnlightCyan_Font.Text = apiMessages_260
        mnuEnlightLightGreen_Font.Text = apiMessages_261 '"Insertion"
        mnuEnlightDeepGreen_Font.Text = apiMessages_262
        mnuEnlightOrange_Font.Text = apiMessages_263
        mnuEnlightPink_Font.Text = apiMessages_264
        mnuEnlightRed_Font.Text = apiMessages_265
        mnuEnlightBlue_Font.Text = apiMessages_266
        mnuEnlightCancel_Font.Text = apiMessages_267 '"Supprimer la couleur"
        mnuEnlightOther_Font.Text = apiMessages_268
        btnBold_Font.Text = apiMessages_273 '"Gras"
        btnItalic_Font.Text = apiMessages_274 '"Italique"
        btnUnderline_Font.Text = apiMessages_275 '"Souligné"
        btnStrike_Font.Text = apiMessages_276 '"Barré"
        btnExp_Font.Text = apiMessages_277 '"Exposant"
        btnIndex_Font.Text = apiMessages_278 '"Indice"
        '== Tab Page Text Paragraph
        tabTextParagraph.Text = apiMessages_774 '"Format/Paragraphe du texte"
        tStripTranscript_Paragraph.Text = apiMessages_251
        btnJustifyRight_Paragraph.Text = apiMessages_279 '"Aligner à droite"
        btnJustifyCenter_Pararaph.Text = apiMessages_280 '"Centrer"
        btnJustifyLeft_Paragraph.Text = apiMessages_281 '"Aligner à gauche"
        btnLineCount_Paragraph.Text = apiMessages_282 '"Compter les lignes"
        btnPageBreak_Paragraph.Text = apiMessages_768 '"Sélectionner le folio suivant"
        mnuNextFolio_Paragraph.Text = apiMessages_769 '"Folio suivant
        mnuNextDocument_Paragraph.Text = apiMessages_770 '"Document suivant
        mnuCustomPageBreak_Paragraph.Text = apiMessages_771 '"Saut de page personnalisé...
        '== Tab Page Text Links
        tabTextLinks.Text = apiMessages_775 '"Gestion des liens"
        tStripTranscript_Links.Text = apiMessages_251 '"Texte"
        btnLineCount_Links.Text = apiMessages_282 '"Compter les lignes"
        btnSearchReplace_Links.Text = apiMessages_300 '"Chercher/Remplacer"
        btnShowLinks_Links.Text = apiMessages_766 '"Montrer les liens"
        btnHideLinks_Links.Text = apiMessages_765 '"Cacher les liens"
        btnRtfExternalEditor_Links.Text = apiMessages_253 '"Traitement externe"
        btnDocDescription_Links.Text = apiMessages_772 '"Informations sur le document

        '== TabPage Text - Zoom 
        chkTextAutoAdjust.Text = apiMessages_777
        ' Only a name starting with "<" is replaced; any other text, including an empty one, is
        ' kept, so a language change never overwrites the name of a text already shown.
        If lblTextName.Text.StartsWith("<") Then lblTextName.Text = apiMessages_778
        lblTextCoordinates.Text = apiMessages_779
        eSlTextZoom.pText = apiMessages_336 '"Zoom"

        'main menu
        mnuLanguage.Text = apiMessages_2294

        'media Import
        btnPdfImport_Essential.Text = apiMessages_836

        '== Import PDF
        btnPDFImport_File.Text = apiMessages_836
        btnPDFImport.Text = apiMessages_836
        btnPdfImport_MediaList.Text = apiMessages_836

        'access to projects
        dlgOpenProject.Filter = apiMessages_909
        ' This title and the filter just above replace the ones given to dlgOpenProject earlier in
        ' this method. Only these last values remain once the method returns. The filter is the
        ' same message that dlgExportProjectAs uses.
        dlgOpenProject.Title = apiMessages_910

        ' Like every filter here, apiMessages_911 must parse as description|pattern pairs, or this
        ' line throws.
        dlgPdfImport.Filter = apiMessages_911
        dlgPdfImport.Title = apiMessages_912

        'Media offset
        btnOffsetAll.Text = apiMessages_1609 'Compenser les décalages verticaux des repères
        btnOffsetClearAll.Text = apiMessages_1610 'Supprimer les décalages visuels des repères

        ' Shares apiMessages_1547 with mnuUserGuide.
        btnHelp.Text = apiMessages_1547

        'vocabulary
        btnVocabulary_Essential.Text = apiMessages_1920 '"Saisir un texte"

        ' image toolbar
        lblAddImage.Text = apiMessages_1942 ' "Ajouter une image"

        ' Les boutons d'aide dont le fichier existe dans cette langue
        HelpButtonsDisplay()

    End Sub

End Class
