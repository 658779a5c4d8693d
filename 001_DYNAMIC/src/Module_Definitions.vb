Option Explicit On
''' <summary>
''' Command identifiers shared by the menus, toolbars, ribbon, status bar, text editor, print
''' preview and 3D view. Handlers compare the requested command against these values, so changing a
''' number affects every place that raises or handles it.
''' </summary>
Module Module_Definitions

    ''' <summary>
    ''' Short constants must stay between -32768 and 32767. A larger identifier has to be declared
    ''' Integer, as the status bar indicators are.
    ''' </summary>
    Public Const IDS_MENUBAR As Short = 100
    ''' <summary>
    ''' The toolbar identifiers 100 to 105 run without gaps. IDS_SPECIFIC is 102 and each numbered
    ''' variant adds one, so IDS_SPECIFIC3 is 102 + 3 = 105. None of these values is reused by a
    ''' command identifier in this module.
    ''' </summary>
    Public Const IDS_STANDARD As Short = 101
    Public Const IDS_SPECIFIC As Short = 102
    Public Const IDS_SPECIFIC1 As Short = 103
    Public Const IDS_SPECIFIC2 As Short = 104
    Public Const IDS_SPECIFIC3 As Short = 105

    ''' <summary>
    ''' The combo identifiers 110 to 112 are consecutive. ID_COMBO_TIPOELABORAZIONE is 3040, well
    ''' outside that run, so a range test over 110 to 112 does not cover it.
    ''' </summary>
    Public Const ID_COMBO As Short = 110
    Public Const ID_COMBONSPT As Short = 111
    Public Const ID_COMBOFONT As Short = 112
    Public Const ID_COMBO_TIPOELABORAZIONE As Short = 3040

    'file
    Public Const ID_FILE As Short = 210
    ''' <summary>
    ''' ID_FILE (210) is the menu itself. Most file commands sit between 211 and 221, with 215 and
    ''' 218 unused.
    ''' </summary>
    Public Const ID_FILE_NUOVO As Short = 211
    Public Const ID_FILE_APRI As Short = 212
    ''' <summary>
    ''' At 3131 this value lies outside the 211 to 221 block. A handler that tests for that range
    ''' would not see it. The same holds for the import and export values 3098, 3116 and 3118.
    ''' </summary>
    Public Const ID_FILE_CARTELLAPRINCIPALE As Short = 3131
    Public Const ID_FILE_SALVA As Short = 213
    Public Const ID_FILE_SALVACONNOME As Short = 214
    Public Const ID_FILE_IMPOSTASTAMPANTE As Short = 216
    Public Const ID_FILE_ANTEPRIMASTAMPA As Short = 217
    ''' <summary>
    ''' ID_FILE_PRINT (219) and ID_FILE_STAMPA (323) are different numbers. ID_STAMPA matches only
    ''' 323, so code that handles both print commands must name 219 and 323 separately.
    ''' </summary>
    Public Const ID_FILE_PRINT As Short = 219
    ''' <summary>
    ''' ID_FILE_RECENTI (220) is separate from the slot identifiers that start at 2201. A test for
    ''' 220 never catches a click on a recent-file slot.
    ''' </summary>
    Public Const ID_FILE_RECENTI As Short = 220
    Public Const ID_FILE_IMPORTA As Short = 3098
    Public Const ID_FILE_ESPORTA_AGS As Short = 3116
    Public Const ID_FILE_IMPORTA_AGS As Short = 3118
    ''' <summary>
    ''' Recent-file slots run in order from 2201 to 2205, so slot n is 2200 + n. For example, slot 3
    ''' is 2203.
    ''' </summary>
    Public Const ID_FILE_RECENTI1 As Short = 2201
    Public Const ID_FILE_RECENTI2 As Short = 2202
    Public Const ID_FILE_RECENTI3 As Short = 2203
    Public Const ID_FILE_RECENTI4 As Short = 2204
    Public Const ID_FILE_RECENTI5 As Short = 2205
    Public Const ID_FILE_ESCI As Short = 221
    Public Const ID_FILE_STAMPA As Short = 323
    'punti di inserimento
    Public Const ID_MODIFICA As Short = 222
    ''' <summary>
    ''' Undo and redo appear under several unrelated numbers. They are 223/335 here, 319/320 as
    ''' ID_MODIFICA_UNDO/REDO and 7550/7560 as toolbar icons. Treating them as one action means
    ''' listing every value.
    ''' </summary>
    Public Const ID_MODIFICA_ANNULLA As Short = 223
    Public Const ID_MODIFICA_RIPRISTINA As Short = 335
    Public Const ID_MODIFICA_COPIA As Short = 224
    Public Const ID_MODIFICA_INCOLLA As Short = 225
    Public Const ID_VISUALIZZA As Short = 227
    Public Const ID_VISUALIZZA_RIDISEGNA As Short = 230
    Public Const ID_VISUALIZZA_ZOOM As Short = 679 'label
    ''' <summary>
    ''' The zoom presets step by 2, from 3022 for ZOOM200 down the list to 3030 for ZOOM25. Three of
    ''' them collide with other names: 3022 is also ID_VDPSTRUMENTI_TRASPARENZA, 3024 is
    ''' ID_VDPSTRUMENTI_REDRAW and 3030 is ID_HELP_HELPONLINE. A Select Case that lists both names
    ''' of a pair runs only the first matching Case.
    ''' </summary>
    Public Const ID_VISUALIZZA_ZOOM200 As Short = 3022 'label
    Public Const ID_VISUALIZZA_ZOOM120 As Short = 3024 'label
    Public Const ID_VISUALIZZA_ZOOM75 As Short = 3026 'label
    Public Const ID_VISUALIZZA_ZOOM50 As Short = 3028 'label
    Public Const ID_VISUALIZZA_ZOOM25 As Short = 3030 'label
    ''' <summary>
    ''' The zoom modes form the block 270 to 273: FINESTRA 270, DINAMICO 271, PRECEDENTE 272 and
    ''' TUTTO 273. The plus and minus steps are 330 and 331 instead.
    ''' </summary>
    Public Const ID_VISUALIZZA_ZOOM_TUTTO As Short = 273
    Public Const ID_VISUALIZZA_ZOOM_PIU As Short = 330
    Public Const ID_VISUALIZZA_ZOOM_MENO As Short = 331
    Public Const ID_VISUALIZZA_ZOOM_FINESTRA As Short = 270
    Public Const ID_VISUALIZZA_ZOOM_DINAMICO As Short = 271
    Public Const ID_VISUALIZZA_ZOOM_PRECEDENTE As Short = 272
    Public Const ID_VISUALIZZA_SPOSTA As Short = 231
    Public Const ID_VISUALIZZA_GRIGLIA As Short = 871
    Public Const ID_VISUALIZZA_ASSI As Short = 3122
    'datigenerali
    Public Const ID_DATIGENERALI As Short = 234
    Public Const ID_DATIGENERALI_STRUMENTI As Short = 332
    Public Const ID_DATIGENERALI_INTESTAZIONE As Short = 275
    Public Const ID_DATIGENERALI_ASSEGNAZIONELITOLOGIA As Short = 351
    Public Const ID_DATIGENERALI_CORRELAZIONI As Short = 352
    Public Const ID_DATIGENERALI_PREFERENZESTAMPA As Short = 353
    Public Const ID_DATIGENERALI_COLORI As Short = 670
    Public Const ID_DATIGENERALI_CALCOLONSPT As Short = 354
    Public Const ID_DATIGENERALI_GESTIONEPROVE As Short = 355
    Public Const ID_DATIGENERALI_SEZIONI As Short = 880

    ''' <summary>
    ''' This group counts downward. The parent ID_MAPS is 3037, with 3036 and 3035 below it.
    ''' </summary>
    Public Const ID_MAPS As Short = 3037
    Public Const ID_MAPS_COORDINATE As Short = 3036
    Public Const ID_MAPS_LOCALIZZA_SU_MAPPA As Short = 3035
    'vista3d
    Public Const ID_VISTA3D As Short = 3121
    'disegno
    Public Const ID_DRAW As Short = 356
    Public Const ID_DRAW_PUNTATOREOGGETTO As Short = 5013
    Public Const ID_DRAW_TESTO As Short = 297
    Public Const ID_DRAW_QUOTAORTOGONALE As Short = 358
    Public Const ID_DRAW_QUOTAINCLINATA As Short = 359
    Public Const ID_DRAW_POLILINEA As Short = 360
    Public Const ID_DRAW_TAGLIAOGGETTO As Short = 672
    Public Const ID_DRAW_IMPORTARASTER As Short = 362
    Public Const ID_DRAW_CALIBRARASTER As Short = 669
    Public Const ID_DRAW_CANCELLARASTER As Short = 364
    Public Const ID_DRAW_DISTANZA As Short = 488
    'esporta
    Public Const ID_ESPORTA As Short = 243
    Public Const ID_ESPORTA_RTF As Short = 244
    Public Const ID_ESPORTA_DIAGRAMMI As Short = 365
    Public Const ID_ESPORTA_DXF As Short = 3125
    Public Const ID_ESPORTA_PDF As Short = 3124
    Public Const ID_ESPORTA_BMP As Short = 452
    Public Const ID_ESPORTA_COMPARA As Short = 3105
    'preferenze
    Public Const ID_PREFERENZE As Short = 247
    Public Const ID_PREFERENZE_OPZIONI As Short = 248
    Public Const ID_PREFERENZE_OPZIONIELABORATI As Short = 366
    Public Const ID_PREFERENZE_LANGUAGE As Short = 676
    ''' <summary>
    ''' The style values skip 1002, so the rule 999 + n holds only for Toolbar1 and Toolbar2.
    ''' Toolbar3 is 1003, not 1002, and Toolbar4 is 1004.
    ''' </summary>
    Public Const ID_PREFERENZE_Style_Toolbar1 As Short = 1000
    Public Const ID_PREFERENZE_Style_Toolbar2 As Short = 1001
    Public Const ID_PREFERENZE_Style_Toolbar3 As Short = 1003
    Public Const ID_PREFERENZE_Style_Toolbar4 As Short = 1004
    'help
    Public Const ID_HELP As Short = 956
    ''' <summary>
    ''' ID_HELP is 956, but its items are scattered from 258 to 3065. Range checks against the
    ''' parent value do not work for this menu.
    ''' </summary>
    Public Const ID_HELP_INDICE As Short = 258
    Public Const ID_HELP_INFORMAZIONI As Short = 293
    Public Const ID_HELP_REGISTRAZIONE As Short = 311
    Public Const ID_HELP_TIPS As Short = 965
    Public Const ID_HELP_BIBBLIOGRAFIA As Short = 957
    Public Const ID_HELP_CONTATTACI As Short = 961
    Public Const ID_HELP_DORMETOONLINE As Short = 962
    ''' <summary>
    ''' 17050 is the largest Short in this module and still below the 32767 limit.
    ''' </summary>
    Public Const ID_HELP_ELREVAN As Short = 17050
    ''' <summary>
    ''' 3030 is also ID_VISUALIZZA_ZOOM25. Whichever Case names 3030 first takes both commands.
    ''' </summary>
    Public Const ID_HELP_HELPONLINE As Short = 3030
    Public Const ID_HELP_RSS As Short = 3063
    Public Const ID_HELP_CERCAAGGIORNAMENTI As Short = 3064
    Public Const ID_HELP_FAQ As Short = 3065
    Public Const ID_HELP_SUGGERIMENTO As Short = 869

    'toolbar 1 spt
    Public Const ID_ICON_ELABORATUTTI As Short = 947
    'toolbar 2 spt
    Public Const ID_ICON_ZOOMMENO As Short = 7510
    'toolbar 3 spt
    Public Const ID_ICON_ANNULLA As Short = 7550
    Public Const ID_ICON_RIPRISTINA As Short = 7560
    ''' <summary>
    ''' The icon identifiers in this group step by 10 (7550, 7560, 7600, 7610), leaving room between
    ''' them.
    ''' </summary>
    Public Const ID_ICON_INSERISCITESTO As Short = 7600
    Public Const ID_ICON_ELIMINATESTO As Short = 7610
    ''' <summary>
    ''' The three icons 574 to 576 are consecutive, while ID_ICON_CIRCOLARE jumps to 689.
    ''' </summary>
    Public Const ID_ICON_NASTRIFORME As Short = 574
    Public Const ID_ICON_PLINTO As Short = 575
    Public Const ID_ICON_PLATEA As Short = 576
    Public Const ID_ICON_CIRCOLARE As Short = 689
    'toolbar 4 spt
    Public Const ID_ICON_SPOSTACOLORI As Short = 260
    Public Const ID_ICON_ESCICOMANDO As Short = 338
    'out
    Public Const ID_OUT_STRATIGRAFIA3D As Short = 3025
    Public Const ID_OUT_AGS As Short = 3136

    'language
    Public Const ID_LANGUAGE_ENGLISH As Short = 640
    Public Const ID_LANGUAGE_SPANISH As Short = 641
    Public Const ID_LANGUAGE_JAPANESE As Short = 642
    Public Const ID_LANGUAGE_ITALIAN As Short = 643

    'statusbar visualizza caps,num,scrl al pannello di stilebar
    Public Const ID_INDICATOR_CAPS As Integer = 59137
    Public Const ID_INDICATOR_NUM As Integer = 59138
    Public Const ID_INDICATOR_SCRL As Integer = 59139

    ''' <summary>
    ''' Same value as ID_VISUALIZZA_SPOSTA (231), so the two names cannot be told apart at run time.
    ''' In a Select Case, only the first Case that lists 231 runs.
    ''' </summary>
    Public Const ID_SPOSTA As Short = 231
    ''' <summary>
    ''' Page scaling uses the consecutive run 324 (plus), 325 (minus) and 326 (fit page). These are
    ''' distinct from the view zoom steps 330 and 331.
    ''' </summary>
    Public Const ID_SCALAPIU As Short = 324
    Public Const ID_SCALAMENO As Short = 325
    Public Const ID_ADATTAPAGINA As Short = 326
    ''' <summary>
    ''' Same value as ID_VISUALIZZA_ZOOM (679). Changing one without the other turns them into two
    ''' distinct commands.
    ''' </summary>
    Public Const ID_ZOOM As Short = 679
    Public Const ID_NUMEROCOPIE As Short = 539
    ''' <summary>
    ''' Same value as ID_FILE_STAMPA (323). Changing one without the other turns them into two
    ''' distinct commands.
    ''' </summary>
    Public Const ID_STAMPA As Short = 323
    Public Const ID_CHIUDI As Short = 348
    Public Const ID_SCALA As Short = 493

    'menurapido
    Public Const ID_MODIFICA_TAGLIA As Short = 340
    Public Const ID_MODIFICA_UNDO As Short = 319
    Public Const ID_MODIFICA_REDO As Short = 320
    Public Const ID_MODIFICA_CERCA As Short = 374
    Public Const ID_MODIFICA_SELEZIONATUTTO As Short = 418

    'formato
    Public Const ID_FORMATO As Short = 682 'menu
    Public Const ID_FORMATO_GRASSETTO As Short = 303
    Public Const ID_FORMATO_CORSIVO As Short = 304
    Public Const ID_FORMATO_SOTTOLINEA As Short = 305
    ''' <summary>
    ''' In numeric order the alignments are left 306, right 307 and center 308, not the order in
    ''' which they are declared.
    ''' </summary>
    Public Const ID_FORMATO_ALLINEASINISTRA As Short = 306
    Public Const ID_FORMATO_CENTRATO As Short = 308
    Public Const ID_FORMATO_ALLINEADESTRA As Short = 307
    Public Const ID_FORMATO_FONTCOLOR As Short = 283
    ''' <summary>
    ''' In numeric order these are 265 black, 266 blue, 267 green and 268 red, which differs from
    ''' the order they are listed in.
    ''' </summary>
    Public Const ID_FORMATO_FONTCOLOR_BLACK As Short = 265
    Public Const ID_FORMATO_FONTCOLOR_RED As Short = 268
    Public Const ID_FORMATO_FONTCOLOR_GREEN As Short = 267
    Public Const ID_FORMATO_FONTCOLOR_BLUE As Short = 266
    'tabella
    Public Const ID_TABELLA As Short = 376
    ''' <summary>
    ''' ID_TABELLA is 376 and its five commands follow as 377 to 381, one apart each.
    ''' </summary>
    Public Const ID_TABELLA_INSERISCITABELLA As Short = 377
    Public Const ID_TABELLA_INSERISCIRIGA As Short = 378
    Public Const ID_TABELLA_INSERISCICOLONNA As Short = 379
    Public Const ID_TABELLA_SELEZIONATABELLA As Short = 380
    Public Const ID_TABELLA_CANCELLATABELLA As Short = 381

    'id vista 3d
    Public Const ID_VDPSTRUMENTI_STRUMENTI As Short = 3000
    Public Const ID_VDPSTRUMENTI_WIRE As Short = 3001
    Public Const ID_VDPSTRUMENTI_HIDE As Short = 3002
    Public Const ID_VDPSTRUMENTI_SHADE As Short = 3003
    Public Const ID_VDPSTRUMENTI_SHADEON As Short = 3004
    Public Const ID_VDPSTRUMENTI_RENDER As Short = 3005
    Public Const ID_VDPSTRUMENTI_ZOOMFINESTRA As Short = 3006
    Public Const ID_VDPSTRUMENTI_ADATTA As Short = 3007
    Public Const ID_VDPSTRUMENTI_PAN As Short = 3008
    Public Const ID_VDPSTRUMENTI_VROT As Short = 3009
    Public Const ID_VDPSTRUMENTI_PRINTPREVIEW As Short = 3010
    Public Const ID_VDPSTRUMENTI_LUCE As Short = 3011
    Public Const ID_VDPSTRUMENTI_VTOP As Short = 3012
    Public Const ID_VDPSTRUMENTI_VBOTTOM As Short = 3013
    Public Const ID_VDPSTRUMENTI_VLEFT As Short = 3014
    Public Const ID_VDPSTRUMENTI_VFRONT As Short = 3015
    Public Const ID_VDPSTRUMENTI_VBACK As Short = 3016
    Public Const ID_VDPSTRUMENTI_VISW As Short = 3017
    Public Const ID_VDPSTRUMENTI_VISE As Short = 3018
    Public Const ID_VDPSTRUMENTI_VINE As Short = 3019
    Public Const ID_VDPSTRUMENTI_VINW As Short = 3020
    Public Const ID_VDPSTRUMENTI_LUCERUOTA As Short = 3021
    ''' <summary>
    ''' 3022 is also ID_VISUALIZZA_ZOOM200, so the two commands are indistinguishable at run time.
    ''' </summary>
    Public Const ID_VDPSTRUMENTI_TRASPARENZA As Short = 3022
    Public Const ID_VDPSTRUMENTI_COMBO As Short = 3023
    ''' <summary>
    ''' 3024 is also ID_VISUALIZZA_ZOOM120, so the two commands are indistinguishable at run time.
    ''' </summary>
    Public Const ID_VDPSTRUMENTI_REDRAW As Short = 3024

    Public Const ID_AUTOLEARNING As Short = 5024


    ' rimuove etichette
    Public Const ID_ELABORAZIONE_RIDOTTA As Integer = 907

End Module
