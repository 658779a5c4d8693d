''' <summary>
''' Keeps two soil category tables, one with entries 1 to 7 and one with entries 1 to 5, and
''' classifies a measured value against them. LoadTerrenoCategoria and LoadTerrenoCategoriaNTC2018
''' fill a table with category codes, descriptions and Vs30, Nspt and Cu limits.
''' Save_CategorySubSoil and Open_CategorySubSoil write and read both tables in one binary file
''' whose path is built from registry settings. CategoriaNTC2018 and GetCategoria scan the entries
''' in index order and return a category code string, so a table must be loaded or opened before
''' either lookup runs. Each routine turns on On Error Resume Next, so its failures pass silently.
''' </summary>
Module Module_CategorieSuolo

    ''' <summary>
    ''' Selects which limit pair of TipoTerreno GetCategoria compares the value against.
    ''' </summary>
    Public Enum BaseCalcolo
        Vs30 = 1
        Nstp = 2
        Cu = 3
    End Enum

    ''' <summary>
    ''' struttura per archiviare la singola categoria 
    ''' descrizione e valori di riferimenti x ciascun min e max
    ''' </summary>
    Public Structure TipoTerreno
        Dim Categoria As String
        Dim Descrizione As String
        ''' <summary>
        ''' In the tables loaded below, a bound set to 0 is one the lookups never read; each test
        ''' reads only the bound it needs.
        ''' </summary>
        Dim Vs30 As MinMaxStructure
        Dim Nstp As MinMaxStructure
        Dim Cu As MinMaxStructure
        Dim Profondita As Double
    End Structure

    ''' <summary>
    ''' struttura generica che archivia un min e max
    ''' </summary>
    Public Structure MinMaxStructure
        Dim Min As Double
        Dim max As Double
    End Structure

    Public CategoriaSuoloNormativa As Int16  'NTC 2008  corrisponde alla categoria TerrenoCategoria 
    ''' <summary>
    ''' Filled by LoadTerrenoCategoria or Open_CategorySubSoil; GetCategoria reads it directly and
    ''' expects index 7 to exist.
    ''' </summary>
    Public TerrenoCategoria() As TipoTerreno
    ''' <summary>
    ''' Filled by LoadTerrenoCategoriaNTC2018 or Open_CategorySubSoil; the shown lookups read it
    ''' only when it is passed to CategoriaNTC2018.
    ''' </summary>
    Public TerrenoCategoriaNTC2018() As TipoTerreno

    Public Structure ProvaCategoriaSuolo
        Dim Id As Short
        Dim SiglaProva As String
        Dim Descrizione() As String
        'Dati Generali
        Dim Data As Object
        Dim Pers0 As String
        Dim CoefCorrelazione() As Single
        'PagDatiStrato
        Dim z() As Single
        Dim NColpi() As Single
        Dim Tipo() As Single
        Dim TipoDescrizione() As String
        Dim Nspt() As Single
        Dim VS() As Single
        Dim Cu() As Single
        Dim IndiceOthaGoto() As Single
        Dim IndiceEtaDeposito() As Single
        Dim IndiceAutoreCu() As Single
        Dim Pers5() As Single
        'PagTipoterreno
        Dim BetaOthaIndex As Int16
        Dim BetaOthaValore As Single
        Dim ArrotondareNspt As Int16
        'Risultati
        Dim Vs30 As Single
        Dim Nspt30 As Single
        Dim Cu30 As Single
        Dim StratoLiquefacibile As Single
        Dim Pers13 As Single
        Dim PossibileTipoS2 As Single
        Dim PossibileTipoE As Int16
        'Strumento
        Dim StimaCategoria As Int16
        Dim CategoriaSuolo As String
        Dim IndiceStrumento As Int16
        Dim PassoSrumento As Single
        Dim Selected As Boolean
        Dim ParamGeotecAssegnati As Int16
    End Structure

    Public ProvaXCat() As ProvaCategoriaSuolo
#Region "Private functions"

    ''' <summary>
    ''' funzioni che permettono di risalire al codice della categoria del terreno 
    ''' in base ad un Vs
    ''' </summary>
    ''' <returns>Categoria</returns>
    Public Function CategoriaNTC2018(ByRef Valore As Single, ByRef TerrenoCategoria() As TipoTerreno, ByRef SubstratoSismico As Boolean) As String
        On Error Resume Next

        ' The table parameter shadows the module field, so callers can pass either table; a value
        ' of zero or below returns a fixed message string instead of a category code.
        If Valore <= 0 Then
            CategoriaNTC2018 = ax.ir(58183)
        Else
            ' Ids are tested in ascending order and every match overwrites TempCategoria, so the
            ' highest matching Id wins; entries above 4 get no test of their own, and if nothing
            ' matches the empty string is returned.
            Dim TempCategoria As String = ""
            Dim TempId = Nothing
            For Id = 1 To UBound(TerrenoCategoria)
                Select Case Id
                    Case 1
                        ' Entry 1 has only a lower bound, so any value above it matches here,
                        ' though a later entry whose range also holds the value would replace it.
                        If Valore > TerrenoCategoria(Id).Vs30.Min Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                            TempId = Id
                        End If
                    Case 2
                        ' Both inequalities are strict, so a value exactly equal to a limit shared
                        ' with a neighbouring entry matches neither entry.
                        If Valore > TerrenoCategoria(Id).Vs30.Min And Valore < TerrenoCategoria(Id).Vs30.max Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                            TempId = Id
                        End If
                    Case 3
                        If Valore > TerrenoCategoria(Id).Vs30.Min And Valore < TerrenoCategoria(Id).Vs30.max Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                            TempId = Id
                            ' With SubstratoSismico set, a value in the range of entry 3 or 4 is
                            ' reported as entry 5, which has no Vs30 limits of its own; the table
                            ' then needs at least five entries.
                            If SubstratoSismico = True Then
                                TempId = 5
                                TempCategoria = TerrenoCategoria(TempId).Categoria
                            End If
                        End If
                    Case 4
                        ' Entry 4 needs a value above its Min, which both Load subs set to 100, so
                        ' for example 80 fails this test.
                        If Valore > TerrenoCategoria(Id).Vs30.Min And Valore < TerrenoCategoria(Id).Vs30.max Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                            TempId = 4
                            If SubstratoSismico = True Then
                                TempId = 5
                                TempCategoria = TerrenoCategoria(TempId).Categoria
                            End If
                        End If
                End Select
            Next Id
            CategoriaNTC2018 = TempCategoria
        End If

    End Function
    ''' <summary>
    ''' funzioni che permettono di risalire al codice della categoria del terreno 
    ''' in base ad un Vs o Nstp o Cu
    ''' </summary>
    ''' <returns> categoria </returns>
    Public Function GetCategoria(ByRef Valore As Double, ByRef B As BaseCalcolo, Optional ByRef PossibileTipoE As Boolean = False)
        On Error Resume Next

        If Valore <= 0 Then
            Return ax.ir(57458)
        End If

        ' Entry 7 has no limits and is the result when no test below matches.
        Dim TempCategoria As String = TerrenoCategoria(7).Categoria
        ' B stays fixed for the whole call, so each pass runs only the branch for that basis, and
        ' Ids without a test for it are skipped.
        For Id As Int16 = 1 To 6
            Select Case B
                Case BaseCalcolo.Vs30
                    If Id = 1 Then
                        If Valore > TerrenoCategoria(Id).Vs30.Min Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                        End If
                    ElseIf Id = 2 Or Id = 3 Then
                        If Valore > TerrenoCategoria(Id).Vs30.Min And Valore < TerrenoCategoria(Id).Vs30.max Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                        End If
                    ElseIf Id = 4 Then
                        ' Only the upper bound is checked here, so any value below Tc(4).Vs30.max
                        ' becomes entry 4 unless entry 5 or 6 replaces it; the Min of 100 is not
                        ' read.
                        If Valore < TerrenoCategoria(Id).Vs30.max Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                        End If
                    ElseIf Id = 5 Then
                        ' Entry 5 is never chosen by range: it replaces the result only when
                        ' PossibileTipoE is True and the category found by entries 1 to 4 is one
                        ' of two specific codes.
                        If (TempCategoria = ax.ir(57696) Or TempCategoria = ax.ir(57720)) And PossibileTipoE = True Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                        End If
                    ElseIf Id = 6 Then
                        ' This is the last Vs30 test, so a value under Tc(6).Vs30.max ends as
                        ' entry 6 even after the entry 5 substitution.
                        If Valore < TerrenoCategoria(Id).Vs30.max Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                        End If
                    End If
                Case BaseCalcolo.Nstp
                    If Id = 2 Then
                        ' Nspt leaves the loop at the first match, so entries are tried as 2, 3, 4
                        ' and the lowest matching Id wins; entry 1 has no Nspt test, and a value
                        ' matching none keeps the entry 7 fallback.
                        If Valore > TerrenoCategoria(Id).Nstp.Min Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                            Exit For
                        End If
                    ElseIf Id = 3 Then
                        If Valore > TerrenoCategoria(Id).Nstp.Min And Valore < TerrenoCategoria(Id).Nstp.max Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                            Exit For
                        End If
                    ElseIf Id = 4 Then
                        If Valore < TerrenoCategoria(Id).Nstp.max Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                            Exit For
                        End If
                    End If
                Case BaseCalcolo.Cu
                    If Id = 2 Then
                        ' Cu keeps overwriting like Vs30: with LoadTerrenoCategoria's table, Cu =
                        ' 300 passes here (Min 250) and fails entry 3 (max 250), while exactly 250
                        ' passes neither test.
                        If Valore > TerrenoCategoria(Id).Cu.Min Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                        End If
                    ElseIf Id = 3 Then
                        If Valore > TerrenoCategoria(Id).Cu.Min And Valore < TerrenoCategoria(Id).Cu.max Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                        End If
                    ElseIf Id = 4 Then
                        If Valore < TerrenoCategoria(Id).Cu.max Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                        End If
                    ElseIf Id = 6 Then
                        ' Entry 6 checks both Cu bounds strictly and, coming last, overrides any
                        ' earlier Cu match.
                        If Valore > TerrenoCategoria(Id).Cu.Min And Valore < TerrenoCategoria(Id).Cu.max Then
                            TempCategoria = TerrenoCategoria(Id).Categoria
                        End If
                    End If
            End Select

        Next

        Return TempCategoria

    End Function
#End Region

    Public Sub Save_CategorySubSoil()

        On Error Resume Next

        ' The data file name and the language both come from the registry under the application
        ' key and are joined into the output path, so each data file and language pair gets its
        ' own saved tables.
        Dim Filename As String = GetSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(57795), ax.ir(58763), "")

        Language = GetSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(57795), ax.ir(58808), "")
        Dim FileDatiName = EstraiNomeFile(Filename, "")
        Dim SaveFileName As String = My.Application.Info.DirectoryPath & ax.ir(58822) & FileDatiName & ax.ir(58864) & Language & ax.ir(59918)

        ' File number 1 is fixed, so no other file may hold that number while this runs; if the
        ' open fails, the writes below fail silently too.
        FileOpen(1, SaveFileName, OpenMode.Binary, OpenAccess.Write)

        ' The layout is an Int16 upper bound followed by the whole array from slot 0, first for
        ' TerrenoCategoria and then for TerrenoCategoriaNTC2018; Open_CategorySubSoil reads in
        ' exactly this order.
        Dim NScatole = CShort(UBound(TerrenoCategoria))
        FilePut(1, NScatole)
        FilePut(1, TerrenoCategoria)

        NScatole = CShort(UBound(TerrenoCategoriaNTC2018))
        FilePut(1, NScatole)
        FilePut(1, TerrenoCategoriaNTC2018)

        FileClose(1)
        Exit Sub


    End Sub
    Public Sub Open_CategorySubSoil()

        On Error Resume Next
        Dim Filename As String = GetSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(59988), ax.ir(37690), "")
        Dim Language = GetSetting(ClassPub.Aggiornamenti.KeyReg, ax.ir(59988), ax.ir(37724), "")
        Dim FileDatiName = EstraiNomeFile(Filename, "")

        Dim FileName_Project As String = My.Application.Info.DirectoryPath & ax.ir(37715) & FileDatiName & ax.ir(37728) & Language & ax.ir(38678)

        ' The reset comes before the existence check, so a missing file leaves TerrenoCategoria
        ' with only slot 0, while TerrenoCategoriaNTC2018 keeps whatever it held.
        ReDim TerrenoCategoria(0)
        If FileExists(FileName_Project) Then
            Dim Num As Int16
            FileOpen(1, FileName_Project, OpenMode.Binary, OpenAccess.Read)
            FileGet(1, Num)
            ' Sizing to the stored upper bound gives the array the length Save wrote, so FileGet
            ' fills it element for element, slot 0 included.
            ReDim TerrenoCategoria(Num)
            FileGet(1, TerrenoCategoria)

            FileGet(1, Num)
            ReDim TerrenoCategoriaNTC2018(Num)
            FileGet(1, TerrenoCategoriaNTC2018)
            FileClose(1)
        End If

    End Sub

    Public Sub LoadTerrenoCategoriaNTC2018(ByRef Tc() As TipoTerreno)
        ' Slot 0 stays unused, and CategoriaNTC2018 tests Vs30 ranges only on entries 1 to 4.
        ReDim Tc(5)
        On Error Resume Next ' the limits are hidden strings (blank here): a failing CDbl leaves 0

        Tc(1).Categoria = ax.ir(38720)
        Tc(1).Descrizione = ax.ir(38755)
        Tc(1).Vs30.Min = CDbl(ax.ir(39895))
        Tc(1).Vs30.max = 0
        Tc(1).Nstp.Min = 0
        Tc(1).Nstp.max = 0
        Tc(1).Cu.Min = 0
        Tc(1).Cu.max = 0
        Tc(1).Profondita = CDbl(ax.ir(40085))


        Tc(2).Categoria = ax.ir(40111)
        Tc(2).Descrizione = ax.ir(33633)
        Tc(2).Vs30.Min = CDbl(ax.ir(33862))
        ' This max reads the same string as Tc(1).Vs30.Min, and Tc(3) and Tc(4) repeat the
        ' pattern, so adjacent Vs30 ranges meet at one value; change the pair together.
        Tc(2).Vs30.max = CDbl(ax.ir(39895))
        Tc(2).Nstp.Min = CDbl(ax.ir(33892))
        Tc(2).Nstp.max = 0
        Tc(2).Cu.Min = 20
        Tc(2).Cu.max = 0
        Tc(2).Profondita = 0


        Tc(3).Categoria = ax.ir(33890)
        Tc(3).Descrizione = ax.ir(33888)
        Tc(3).Vs30.Min = CDbl(ax.ir(34237))
        Tc(3).Vs30.max = CDbl(ax.ir(33862))
        Tc(3).Nstp.Min = CDbl(ax.ir(33892))
        Tc(3).Nstp.max = CDbl(ax.ir(33892))
        Tc(3).Cu.Min = CDbl(ax.ir(33892))
        Tc(3).Cu.max = 0
        Tc(3).Profondita = 0


        Tc(4).Categoria = ax.ir(34244)
        Tc(4).Descrizione = ax.ir(34242)
        Tc(4).Vs30.Min = 100
        Tc(4).Vs30.max = CDbl(ax.ir(34237))
        Tc(4).Nstp.Min = 0
        Tc(4).Nstp.max = 0
        Tc(4).Cu.Min = 0
        Tc(4).Cu.max = 0
        Tc(4).Profondita = 0

        ' Entry 5 has no Vs30 limits; CategoriaNTC2018 reaches it only through SubstratoSismico.
        Tc(5).Categoria = ax.ir(35608)
        Tc(5).Descrizione = ax.ir(35606)
        Tc(5).Vs30.Min = 0
        Tc(5).Vs30.max = 0
        Tc(5).Nstp.Min = 0
        Tc(5).Nstp.max = 0
        Tc(5).Cu.Min = 0
        Tc(5).Cu.max = 0
        Tc(5).Profondita = 30

    End Sub
    Public Sub LoadTerrenoCategoria(ByRef Tc() As TipoTerreno)
        ' Seven entries plus the unused slot 0, because GetCategoria reads up to index 7.
        ReDim Tc(7)
        On Error Resume Next ' the limits are hidden strings (blank here): a failing CDbl leaves 0

        Tc(1).Categoria = ax.ir(36655)
        Tc(1).Descrizione = Lr(976, ax.ir(36747))
        Tc(1).Vs30.Min = CDbl(ax.ir(46064))
        Tc(1).Vs30.max = 0
        Tc(1).Nstp.Min = 0
        Tc(1).Nstp.max = 0
        Tc(1).Cu.Min = 0
        Tc(1).Cu.max = 0
        Tc(1).Profondita = CDbl(ax.ir(45343))

        Tc(2).Categoria = ax.ir(45359)
        Tc(2).Descrizione = Lr(977, ax.ir(45346))
        Tc(2).Vs30.Min = CDbl(ax.ir(46588))
        Tc(2).Vs30.max = CDbl(ax.ir(46064))
        Tc(2).Nstp.Min = CDbl(ax.ir(47918))
        Tc(2).Nstp.max = 0
        ' The value 250 is also entry 3's Cu max, so the two Cu ranges meet at 250; change both
        ' together.
        Tc(2).Cu.Min = 250
        Tc(2).Cu.max = 0
        Tc(2).Profondita = 0

        Tc(3).Categoria = ax.ir(47568)
        Tc(3).Descrizione = Lr(978, ax.ir(48660))
        Tc(3).Vs30.Min = CDbl(ax.ir(49073))
        Tc(3).Vs30.max = CDbl(ax.ir(46588))
        Tc(3).Nstp.Min = CDbl(ax.ir(49101))
        Tc(3).Nstp.max = CDbl(ax.ir(47918))
        Tc(3).Cu.Min = CDbl(ax.ir(49098))
        Tc(3).Cu.max = 250
        Tc(3).Profondita = 0

        Tc(4).Categoria = ax.ir(49151)
        Tc(4).Descrizione = Lr(979, ax.ir(48137))
        Tc(4).Vs30.Min = 100
        ' Entry 4's upper limits reuse the strings of entry 3's lower limits, so entries 3 and 4
        ' share their Vs30, Nspt and Cu boundaries.
        Tc(4).Vs30.max = CDbl(ax.ir(49073))
        Tc(4).Nstp.Min = 0
        Tc(4).Nstp.max = CDbl(ax.ir(49101))
        Tc(4).Cu.Min = 0
        Tc(4).Cu.max = CDbl(ax.ir(49098))
        Tc(4).Profondita = 0

        ' Entry 5 has no limits; GetCategoria selects it only through the PossibileTipoE
        ' substitution.
        Tc(5).Categoria = ax.ir(41722)
        Tc(5).Descrizione = Lr(980, ax.ir(41720))
        Tc(5).Vs30.Min = 0
        Tc(5).Vs30.max = 0
        Tc(5).Nstp.Min = 0
        Tc(5).Nstp.max = 0
        Tc(5).Cu.Min = 0
        Tc(5).Cu.max = 0
        Tc(5).Profondita = CDbl(ax.ir(41848))

        Tc(6).Categoria = ax.ir(42646)
        Tc(6).Descrizione = Lr(981, ax.ir(43676))
        Tc(6).Vs30.Min = 0
        ' GetCategoria reads this Vs30 max and both Cu limits of entry 6.
        Tc(6).Vs30.max = CDbl(ax.ir(43993))
        Tc(6).Nstp.Min = 0
        Tc(6).Nstp.max = 0
        Tc(6).Cu.Min = CDbl(ax.ir(44005))
        Tc(6).Cu.max = CDbl(ax.ir(41848))
        Tc(6).Profondita = 0

        ' Entry 7 carries no limits because GetCategoria only starts from it as the fallback.
        Tc(7).Categoria = ax.ir(44801)
        Tc(7).Descrizione = Lr(982, ax.ir(87019))
        Tc(7).Vs30.Min = 0
        Tc(7).Vs30.max = 0
        Tc(7).Nstp.Min = 0
        Tc(7).Nstp.max = 0
        Tc(7).Cu.Min = 0
        Tc(7).Cu.max = 0
        Tc(7).Profondita = 0


    End Sub

End Module
