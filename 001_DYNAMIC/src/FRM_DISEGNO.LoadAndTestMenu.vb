' Drives the right-click menu for tests placed on the drawing, the form's startup, and the
' building of a per-step classification record for the selected test. Gestione_MenuRapido_Prove
' stores the test under the cursor in ProvaCurrente. It then enables or disables menu items from
' that test's type, readings and layers, and pops the matching dropdown at the pixel position.
' mnucategoriasupasso_Click works on that same ProvaCorrente. It turns each step's blow count into
' an Nspt value and a soil type, appends the result to ProvaXCat, and then opens the
' classification dialog.
Imports Dormeto.Campo
Imports Dormeto.Cc
Imports Dormeto.Cpt
Imports Dormeto.Dacm
Imports Dormeto.xDirectCad
Imports Dormeto.Main
Imports Dormeto.Sism
Imports Dormeto.Spt
Imports Dormeto.Condominio


Partial Class FRM_DISEGNO
    Inherits System.Windows.Forms.Form

    Public WithEvents ToolStripSeparator1 As ToolStripSeparator
    ''' <summary>
    ''' x and Y are drawing coordinates passed to FindProva, while xpix and ypix only position the
    ''' popup relative to VD.
    ''' </summary>
    Public Sub Gestione_MenuRapido_Prove(ByRef x As Single, ByRef Y As Single, ByVal xpix As Integer, ByVal ypix As Integer)

        'Menù per le prove
        ProvaCorrente = FindProva(x, Y)

        ' Zero means no test lies at the point, so the general menu is shown instead of the test
        ' menu.
        If ProvaCorrente = 0 Then

            'visualizzo il rapido le grandezze
            mnugestione.DropDown.OwnerItem = Nothing
            mnugestione.DropDown.Show(VD, xpix, ypix)
            Exit Sub
        End If


        If ProvaX(ProvaCorrente).Tipo = 100 Then

            ' Counts layers with TipoTerr 1, starting from index 1, and the bearing-capacity item
            ' is enabled only when at least one such layer exists.
            Dim i As Int16
            Dim NTerreni As Int16 = 0
            For i = 1 To UBound(ProvaX(ProvaCorrente).Strati)
                If ProvaX(ProvaCorrente).Strati(i).TipoTerr = 1 Then NTerreni = NTerreni + 1
            Next i

            mnugenerali.Text = lr_234_dati_Gen & ": " & ProvaX(ProvaCorrente).SiglaProva
            If NTerreni = 0 Then
                mnuportanza.Enabled = False
            Else
                mnuportanza.Enabled = True
            End If


            ' An upper bound of 0 means only the unused index 0 exists, so the test has no
            ' readings and every processing item is switched off.
            If UBound(ProvaX(ProvaCorrente).NColpi) = 0 Then
                mnuelabora.Enabled = False
                mnurielabora.Enabled = False
                mnuportanza.Enabled = False
                mnupressione.Enabled = False
                mnudastampare.Enabled = False
                mnuelimina.Enabled = False
                mnusintetica.Enabled = False
                mnuelaborazionepasso.Enabled = False
            Else
                If ProvaX(ProvaCorrente).calcolata Then
                    mnusintetica.Enabled = True
                Else
                    mnusintetica.Enabled = False
                End If
                ' Processing needs at least one layer beyond index 0.
                mnuelabora.Enabled = UBound(ProvaX(ProvaCorrente).Strati) > 0
                mnurielabora.Enabled = UBound(ProvaX(ProvaCorrente).Strati) > 0
                mnuelaboratutti.Enabled = UBound(ProvaX(ProvaCorrente).Strati) > 0
                ' ProvaXPasso may have no usable entry for this index, and any exception while
                ' reading it simply disables step processing.
                Try
                    mnuelaborazionepasso.Enabled = UBound(ProvaXPasso(ProvaCorrente).Strati) > 0
                Catch ex As Exception
                    mnuelaborazionepasso.Enabled = False
                End Try
                mnuportanza.Enabled = True
                mnupressione.Enabled = True
                mnudastampare.Enabled = True
                mnuelimina.Enabled = True
            End If
            mnudastampare.Checked = ProvaX(ProvaCorrente).Selected
            mnuelaborazionepasso.Checked = ProvaX(ProvaCorrente).TipoElaborazione > 0

            mnuprova.DropDown.OwnerItem = Nothing 'difetto di framework: in caso di rapido solo da strumenti viene aperta la barra "Prove" non visibile
            ' The test menu is made visible only while its dropdown is shown and is hidden again
            ' right after.
            mnuprova.Visible = True

            mnuesporta.Enabled = True

            mnuprova.DropDown.Show(VD, xpix, ypix)
            mnuprova.Visible = False
            Exit Sub
        End If

        ' For type 200 only three items are forced off, and every other item keeps the state left
        ' by the previous call. Types other than 100 and 200 show no menu.
        If ProvaX(ProvaCorrente).Tipo = 200 Then
            mnupressione.Enabled = False
            mnuesporta.Enabled = False
            mnuelaborazionepasso.Enabled = False
            mnuprova.DropDown.OwnerItem = Nothing
            mnuprova.DropDown.Show(VD, xpix, ypix)
        End If


    End Sub
    ''' <summary>
    ''' When a equals B the value of a is returned.
    ''' </summary>
    Private Function Min(ByRef a As Single, ByRef B As Single) As Single
        If a > B Then
            Min = B
        Else
            Min = a
        End If
    End Function
    Public Sub SetMouseIcon(ByRef Idx As Integer)


    End Sub
    Private Sub Command1_Click()
        FRM_COMPARE.Show()
    End Sub
    ''' <summary>
    ''' Creates a new form whenever the cached one is missing or already disposed, so callers always
    ''' get a usable instance.
    ''' </summary>
    Public Shared ReadOnly Property InstanceFRM_Strati() As Frm_Strati
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New Frm_Strati()
            End If
            Return _instance
        End Get
    End Property


    Private Sub Disegno_Load(eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ' Each error shows its message and execution resumes at the next statement, so one failing
        ' setup step does not stop the rest of the load.
        On Error GoTo err_
        Dim res As Integer

        mnuprova.Visible = False
        mnugestione.Visible = False
        mnusezione.Visible = False
        mnuopz1.Visible = False


        ' Cached label later used to build the general-data menu caption for type 100 tests.
        lr_234_dati_Gen = Lr(234, "")

        canvasVD.Init(VD, False, True)
        VD.Dock = DockStyle.Fill
        VD.ActiveDocument.ShowRulers = True

        Translate_TranslateForm(Me)

        CurFontName = "Arial"
        CurFontSize = 8


        ' A grid size of zero or less falls back to 5.
        If Module_Draw.GridSize <= 0 Then Module_Draw.GridSize = 5
        Xtool = Module_Draw.tTools.T_PROVA
        'LEGGE LE IMPOSTAZIONI DELL'UTENTE
        Call MDIFORM1.Open_Configuration(0, res)

        mnu_edome_din_4094.Text = Lr(427) & _
                                  " Biedermann 4094:1"
        Me.Text = Lr(3120)
        TutorialArea1.Inizializza(MDIFORM1.RibbonToggleButton1, Dormeto.Translation.ClassTranslate.Translate().CurrentLanguage)


        Exit Sub

err_:
        GMsgBox(Err.Description, MsgBoxStyle.ApplicationModal, Nothing)
        Resume Next

    End Sub


    Public Sub mnu_edome_din_4094_Click(eventSender As Object, ByVal eventArgs As EventArgs) Handles mnu_edome_din_4094.Click
        FRM_EDOM_BIEDERMANN.ShowDialog(Me)
    End Sub
    Public Sub mnucategoriasupasso_Click(eventSender As Object, ByVal eventArgs As EventArgs) Handles mnucategoriasupasso.Click
        ' Returns immediately when ClassRegistrazione.VersioneDiprovaGPA_WP returns True.
        If ClassRegistrazione.VersioneDiprovaGPA_WP("") Then Exit Sub
        On Error GoTo err_

        Dim i, k As Int16
        Dim Strumento As Int16
        Dim s1, s2, Prof_int As Int16
        Dim IndiceProf As Integer
        Dim Passo As Single


        Dim S1_0 As Single
        Dim S2_0 As Single
        Dim CopiaCategoria As Boolean

        Dim VettCoeff() As Single


        If ProvaCorrente = 0 Then
            GMsgBox(Lr(688), MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        Strumento = Find_Strumento(ProvaCorrente)
        ' The instrument step is stored divided by 100 here, so a stored 20 gives 0.2. Zero is
        ' rejected because the step is later used as a divisor.
        Passo = Strumenti(Strumento).Passo / 100
        If Passo = 0 Then
            GMsgBox(Lr(844), MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If


        ' Rounds depth up to whole units, for example 7.3 + 0.99 = 8.29 truncates to 8, while 7.0
        ' stays 7.
        Prof_int = Fix(ProvaX(ProvaCorrente).Prof + 0.99)

        ' One coefficient per whole depth unit, indexed from 1, either computed per depth or
        ' copied from the instrument's fixed value.
        ReDim VettCoeff(Prof_int)
        If ProvaX(ProvaCorrente).CoefCorrelazVariabile Then

            For i = 1 To Prof_int
                VettCoeff(i) = CalcoloCoeffCorrelazioneProf(Strumento, i)
            Next
        Else

            For i = 1 To Prof_int
                VettCoeff(i) = Strumenti(Strumento).Coefcorrelaznspt
            Next
        End If

        ' Marks the test as already present when any ProvaXCat entry carries the same Id. In that
        ' case no new entry is built, but the dialog still opens.
        For i = 1 To UBound(ProvaXCat)
            If ProvaXCat(i).Id = ProvaX(ProvaCorrente).Id Then CopiaCategoria = True

        Next i

        If UBound(ProvaXCat) = 0 Then CopiaCategoria = False

        ' Without readings, the step count comes from depth over step rounded up, for example 3.1
        ' / 0.2 = 15.5 + 0.99 gives 16.
        If UBound(ProvaX(ProvaCorrente).NColpi) = 0 Then
            s2 = Int(ProvaX(ProvaCorrente).Prof / Passo + 0.99)
        Else
            s2 = UBound(ProvaX(ProvaCorrente).NColpi)

        End If

        If CopiaCategoria = False Then
            ' Appends a new entry after the last one, keeping index 0 unused as in the other
            ' arrays.
            s1 = UBound(ProvaXCat) + 1

            ReDim Preserve ProvaXCat(s1)

            ProvaXCat(s1).Id = ProvaCorrente
            ProvaXCat(s1).SiglaProva = ProvaX(ProvaCorrente).SiglaProva
            ProvaXCat(s1).Data = ProvaX(ProvaCorrente).Data
            ProvaXCat(s1).IndiceStrumento = ProvaX(ProvaCorrente).StrumentoID
            ProvaXCat(s1).PassoSrumento = Passo
            ProvaXCat(s1).ArrotondareNspt = ProvaX(ProvaCorrente).ArrotondareNspt
            ProvaXCat(s1).StratoLiquefacibile = 0

            ReDim Preserve ProvaXCat(s1).NColpi(s2)
            ReDim Preserve ProvaXCat(s1).VS(s2)
            ReDim Preserve ProvaXCat(s1).Nspt(s2)
            ReDim Preserve ProvaXCat(s1).Cu(s2)
            ReDim Preserve ProvaXCat(s1).Tipo(s2)
            ReDim Preserve ProvaXCat(s1).TipoDescrizione(s2)
            ReDim Preserve ProvaXCat(s1).z(s2)
            ReDim Preserve ProvaXCat(s1).CoefCorrelazione(s2)
            ReDim Preserve ProvaXCat(s1).Descrizione(s2)
            ReDim Preserve ProvaXCat(s1).IndiceOthaGoto(s2)
            ReDim Preserve ProvaXCat(s1).IndiceAutoreCu(s2)
            ReDim Preserve ProvaXCat(s1).IndiceEtaDeposito(s2)
            ReDim Preserve ProvaXCat(s1).IndiceAutoreCu(s2)


            ' Step i lies at depth Passo * i. For example, with Passo 0.2 and i = 7, z is 1.4,
            ' IndiceProf is Fix(2.39) = 2, and the coefficient for the second depth unit applies.
            For i = 1 To UBound(ProvaXCat(s1).NColpi)
                ProvaXCat(s1).z(i) = Passo * i
                ProvaXCat(s1).NColpi(i) = ProvaX(ProvaCorrente).NColpi(i)
                IndiceProf = Fix(ProvaXCat(s1).z(i) + 0.99)
                ProvaXCat(s1).CoefCorrelazione(i) = VettCoeff(IndiceProf)
                ProvaXCat(s1).IndiceOthaGoto(i) = 1
                ProvaXCat(s1).IndiceAutoreCu(i) = 1
                ProvaXCat(s1).IndiceEtaDeposito(i) = 1
                ProvaXCat(s1).IndiceAutoreCu(i) = 1
                ' With NColpi 7 and coefficient 1.47 the product is 10.29. Mode 0 keeps 10.29,
                ' mode 1 truncates to 10, and mode 2 rounds half up to Fix(10.79) = 10. Any other
                ' mode leaves Nspt at its default.
                Select Case ProvaXCat(s1).ArrotondareNspt
                    Case 0
                        ProvaXCat(s1).Nspt(i) = Math.Round(ProvaX(ProvaCorrente).NColpi(i) * VettCoeff(IndiceProf), 2)
                    Case 1
                        ProvaXCat(s1).Nspt(i) = Fix(ProvaX(ProvaCorrente).NColpi(i) * VettCoeff(IndiceProf))
                    Case 2
                        ProvaXCat(s1).Nspt(i) = Fix(ProvaX(ProvaCorrente).NColpi(i) * VettCoeff(IndiceProf) + 0.5)
                End Select


                ' Layer k spans depths above Strati(k-1).z up to and including Strati(k).z. The
                ' first layer containing the step decides the type. A TipoTerr other than 1, 2 or
                ' 3 stops the search and leaves Tipo at its default.
                For k = 1 To UBound(ProvaX(ProvaCorrente).Strati)
                    S1_0 = ProvaX(ProvaCorrente).Strati(k - 1).z
                    S2_0 = ProvaX(ProvaCorrente).Strati(k).z
                    If (ProvaXCat(s1).z(i) > S1_0 And ProvaXCat(s1).z(i) <= S2_0) Then
                        Select Case ProvaX(ProvaCorrente).Strati(k).TipoTerr
                            Case 2
                                ProvaXCat(s1).Tipo(i) = 2
                                ProvaXCat(s1).TipoDescrizione(i) = Lr(726) '"Coesivo"
                                ProvaXCat(s1).Descrizione(i) = ProvaX(ProvaCorrente).Strati(k).Descrizione
                                Exit For
                            Case 1
                                ProvaXCat(s1).Tipo(i) = 1
                                ProvaXCat(s1).TipoDescrizione(i) = Lr(727) 'Granulare
                                ProvaXCat(s1).Descrizione(i) = ProvaX(ProvaCorrente).Strati(k).Descrizione
                                Exit For
                            Case 3
                                ProvaXCat(s1).Tipo(i) = 3
                                ProvaXCat(s1).TipoDescrizione(i) = Lr(726) & " con " & Lr(727)
                                ProvaXCat(s1).Descrizione(i) = ProvaX(ProvaCorrente).Strati(k).Descrizione
                                Exit For
                            Case Else
                                Exit For
                        End Select
                    End If
                Next
            Next i

        End If
        ' The dialog is modal and disposed afterwards, so the next opening starts from a fresh
        ' instance.
        FRM_CLASSIFICAZIONE.ShowDialog(Me)
        FRM_CLASSIFICAZIONE.Dispose()
        Exit Sub

err_:
        ' After showing the message, execution resumes at the next statement, so a failing step is
        ' skipped rather than ending the handler.
        GMsgBox(Err.Description, MsgBoxStyle.Information, Nothing)
        Resume Next
    End Sub

End Class
