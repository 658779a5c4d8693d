Imports System.Media
Imports System.Threading
Imports System.ComponentModel

Imports Dormeto.Report._Report
Imports Dormeto.Report.Print
Imports C1.Win.C1Ribbon
Imports TXTextControl.SearchAndReplace
Imports TXTextControl
Imports System.Drawing.Printing
Imports C1.Win.Ribbon

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class FormOutput
    Inherits C1.Win.Ribbon.C1RibbonForm

    ''' <summary>
    ''' Designer-managed container: components constructed with it as their argument are added to
    ''' it, and disposing the container disposes each of them in one call. This matters for
    ''' non-visual components, which are not in the form's Controls collection and so would not be
    ''' disposed along with the form's child controls.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these fields are declared WithEvents, any method with a Handles clause on one of
    ''' them stays bound to whatever object the field currently holds. Assigning a new instance
    ''' detaches the handlers from the old object and attaches them to the new one, and setting the
    ''' field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents ToggleTextGiust As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents GruopInserisci As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RibbonButton1 As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonButton2 As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonGroup1 As C1.Win.Ribbon.RibbonGroup
    ''' <summary>
    ''' A RibbonToggleButton keeps a pressed or released state after each click, unlike the plain
    ''' RibbonButton fields, so its current state can be read from the control itself rather than
    ''' tracked separately.
    ''' </summary>
    Friend WithEvents ButtonLayStampa As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents RibbonSeparator4 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator5 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents ButtonPaginaIntera As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents ButtonIntestazionePiepagina As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonFooter As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonClose As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonApri As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator6 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator7 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonAnteprima As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonStampa As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonGroup2 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ButtonSelTabella As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonSelRiga As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonSelCella As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonGroup3 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ButtonEliminaTabella As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonEliminaRiga As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonEliminaColonna As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonGroup4 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ButtonInsColonnaSx As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonInsColonnaDx As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonInsRigaUP As C1.Win.Ribbon.RibbonButton
    Friend WithEvents ButtonInsertRigaDown As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonGroup5 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents ToggleGriglia As C1.Win.Ribbon.RibbonToggleButton
    Friend WithEvents RibbonGroup6 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RibbonButton3 As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonNuovo As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSalva As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonMenu1 As C1.Win.Ribbon.RibbonMenu
    Friend WithEvents RibbonWord As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonRTF As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonPDF As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonButtonNuovo As C1.Win.Ribbon.RibbonButton
    ''' <summary>
    ''' A split button has a main part that raises its own Click and an arrow that opens a drop-down
    ''' of further items. Those items are declared as separate fields, so each can carry its own
    ''' handler.
    ''' </summary>
    Friend WithEvents RibbonSplitButtonSalva As C1.Win.Ribbon.RibbonSplitButton
    Friend WithEvents RibbonButtonSalva As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonButtonSalvaConNome As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonButtonApri As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator9 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonSeparator10 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonButtonStampa As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonGroup7 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RibbonSeparator11 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonGroup8 As C1.Win.Ribbon.RibbonGroup
    Friend WithEvents RibbonButtonElencoPuntato As C1.Win.Ribbon.RibbonButton
    ''' <summary>
    ''' A C1Command holds an action and its state, such as enabled, checked and text, apart from
    ''' where it is shown. A C1CommandLink places a command in a menu or toolbar, so several links
    ''' can show one command, and a change to the command's state appears in every link bound to it.
    ''' </summary>
    Friend WithEvents C1CommandBold As C1.Win.Command.C1Command
    Friend WithEvents C1CommandItalic As C1.Win.Command.C1Command
    Friend WithEvents C1CommandLeft As C1.Win.Command.C1Command
    Friend WithEvents C1CommandCenter As C1.Win.Command.C1Command
    Friend WithEvents C1CommandRight As C1.Win.Command.C1Command
    ''' <summary>
    ''' A link only references its command. Removing or replacing the command a link points to
    ''' changes what that link does, while the link keeps its position in the container.
    ''' </summary>
    Friend WithEvents C1CommandLink8 As C1.Win.Command.C1CommandLink
    Friend WithEvents C1CommandLink7 As C1.Win.Command.C1CommandLink
    Friend WithEvents C1CommandLink9 As C1.Win.Command.C1CommandLink
    Friend WithEvents C1CommandLink10 As C1.Win.Command.C1CommandLink
    Friend WithEvents C1CommandLink11 As C1.Win.Command.C1CommandLink
    Friend WithEvents C1CommandLinkCenter As C1.Win.Command.C1CommandLink
    Friend WithEvents C1CommandLinkRight As C1.Win.Command.C1CommandLink
    Friend WithEvents C1Command7 As C1.Win.Command.C1Command
    Friend WithEvents C1Command8 As C1.Win.Command.C1Command
    Friend WithEvents C1Commandbullet As C1.Win.Command.C1CommandLink
    Friend WithEvents C1CommandLink1 As C1.Win.Command.C1CommandLink
    Friend WithEvents C1CommandLink12 As C1.Win.Command.C1CommandLink
    Friend WithEvents C1CommandLink6 As C1.Win.Command.C1CommandLink
    Friend WithEvents RibbonLabel3 As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents RibbonLabel4 As C1.Win.Ribbon.RibbonLabel
    ''' <summary>
    ''' The status bar keeps its items in its own collections, separate from the ribbon's tabs and
    ''' groups, so labels placed there are updated through the status bar rather than through a
    ''' ribbon group.
    ''' </summary>
    Friend WithEvents C1StatusBar1 As C1.Win.Ribbon.C1StatusBar
    Friend WithEvents RibbonLabelPage As C1.Win.Ribbon.RibbonLabel
    Friend WithEvents RibbonBozza As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonLayout As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonWeb As C1.Win.Ribbon.RibbonButton
    ''' <summary>
    ''' A RibbonTrackBar holds an integer Value bounded by its Minimum and Maximum and raises an
    ''' event when that value changes. Code that maps the value to another quantity can rely on it
    ''' staying inside that range.
    ''' </summary>
    Friend WithEvents RibbonZoomTracker As C1.Win.Ribbon.RibbonTrackBar
    Friend WithEvents RibbonLabelZoom As C1.Win.Ribbon.RibbonLabel
    ''' <summary>
    ''' The icon lives in the notification area apart from the form, so hiding or minimizing the
    ''' form leaves it there.
    ''' </summary>
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents RibbonBottomToolBar1 As C1.Win.Ribbon.RibbonBottomToolBar
    Friend WithEvents RibbonTopToolBar1 As C1.Win.Ribbon.RibbonTopToolBar
    Friend WithEvents RibbonSeparator13 As C1.Win.Ribbon.RibbonSeparator
    Friend WithEvents RibbonButton4 As C1.Win.Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator3 As C1.Win.Ribbon.RibbonSeparator
    ''' <summary>
    ''' The theme controller is a component rather than a control. It applies a theme to the form
    ''' and the controls registered with it, so it appears in no layout.
    ''' </summary>
    Friend WithEvents C1ThemeController2 As C1.Win.Themes.C1ThemeController
    ''' <summary>
    ''' Shared, so every FormOutput instance sees the same reference and the last assignment wins
    ''' for all of them. Because a Shared field stays reachable, the label it holds remains
    ''' referenced after a form closes, until the field is reassigned.
    ''' </summary>
    Friend Shared WithEvents RibbonLabelLanguage As C1.Win.Ribbon.RibbonLabel

    ''' <summary>
    ''' Private and not WithEvents, so no Handles clause can attach to it. It is Nothing until it is
    ''' assigned, so any use before that point must allow for Nothing.
    ''' </summary>
    Private _File As Salvataggio

End Class
