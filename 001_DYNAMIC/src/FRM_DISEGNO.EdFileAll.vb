' Exports every test held in ProvaX, from index 1 up, to a .dat text file the user picks, one
' block of label/value records per test. Each block holds header fields, one blow count per depth
' step, the layer list with soil parameters converted by soil type, then the water level and one
' rd value per step. Layers come from either ProvaX or ProvaXPasso according to the test's
' TipoElaborazione. ProvaX, Strumenti, ProvaXPasso and OpzChart must already be filled, and the
' file handle is always closed in the Finally block.
Imports System.Runtime.ConstrainedExecution
Imports C1.Win.FlexGrid
Imports System.IO
Imports Dormeto.Converter
Imports System.Security.Cryptography
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Partial Friend Class FRM_DISEGNO
    Inherits System.Windows.Forms.Form
 
    Public Sub CreafileEdAll()
        Dim Save As New SaveFileDialog
        Save.Filter = "File Dat Files Edanl (*.dat) |*.dat"
        ' Suggests the active file's name without extension plus "All", so "Site.xyz" becomes
        ' "SiteAll"; the filter offers .dat.
        Save.FileName = System.IO.Path.GetFileNameWithoutExtension(ActiveFile) & "All"

        If Save.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim NomeFileEDA As String = Save.FileName
            Save = Nothing
            Dim Ns%, j%, NColpA%, mNcolp%, TotNst%
            Dim iVert As Coord
            Dim dp As Single
            Dim TotSt() As Strato
            Dim KFile%
            Dim nn%, Nstr%
            Dim Indice As Short
            Dim passo!
            ' FreeFile returns an unused file number, and OpenMode.Output creates or overwrites
            ' the chosen file.
            KFile = FreeFile()

            FileOpen(KFile, NomeFileEDA, OpenMode.Output)
            Try


            ' Index 0 of ProvaX is skipped; tests are read from 1 to the upper bound.
            For Ns = 1 To UBound(ProvaX)
                ' The test's instrument supplies the step length used to count the depth steps.
                Indice = Find_Strumento(Ns)
                passo = Strumenti(Indice).Passo
                If passo > 0 Then
                    ' Step count is depth times 100 over the step, e.g. Prof 3 and passo 20 give
                    ' 15; assigning to Integer rounds, and a zero or negative step gives 0 steps
                    ' so the NColpi and FaldaCol loops write nothing.
                    Nstr = ProvaX(Ns).Prof * 100 / passo
                Else
                    Nstr = 0
                End If


                ' WriteLine emits its arguments comma-separated with strings quoted, so each
                ' record is a label followed by its value.
                WriteLine(KFile, "Prova", ProvaX(Ns).SiglaProva)
                WriteLine(KFile, "F1", "F1")
                WriteLine(KFile, "Profondita", CStr(ProvaX(Ns).Prof))
                ' Written as passo divided by 100, e.g. 20 becomes 0.2.
                WriteLine(KFile, "Passo", CStr(passo / 100))
                WriteLine(KFile, "NStrati", CStr(Nstr))
                WriteLine(KFile, "Data", CStr(ProvaX(Ns).Data))
                WriteLine(KFile, "Note", CStr(ProvaX(Ns).Note))
                iVert = ProvaX(Ns).VertCad
                WriteLine(KFile, "NodoCad", iVert.x & "," & iVert.Y & "," & iVert.z)
                WriteLine(KFile, "VertChart", CStr(ProvaX(Ns).Vert(0).x & "," & ProvaX(Ns).Vert(0).Y & "," & ProvaX(Ns).Vert(0).z))
                WriteLine(KFile, "ScalaNImposte", CInt(OpzChart.ScalaNImpos))
                WriteLine(KFile, "NMassimo", OpzChart.ValoreMaxN)
                WriteLine(KFile, "TempoTPT", CStr(""))
                WriteLine(KFile, "NoteTPT", CStr(""))
                WriteLine(KFile, "NColpi", "Colpi")
                ' NColpA ends as the largest blow count written for this test, or 0 when there are
                ' no steps.
                NColpA = 0
                For j = 1 To Nstr
                    mNcolp = ProvaX(Ns).NColpi(j)
                    If mNcolp > NColpA Then NColpA = mNcolp
                    WriteLine(KFile, "N", CStr(mNcolp))
                Next
                WriteLine(KFile, "NcolpA", CStr(NColpA))

                WriteLine(KFile, "Colore", ProvaX(Ns).ColoreProva)


                ' TipoElaborazione 0 takes layers from ProvaX and 1 from ProvaXPasso; the whole
                ' array, element 0 included, is copied into TotSt.
                If ProvaX(Ns).TipoElaborazione = 0 Then
                    ReDim TotSt(ProvaX(Ns).strati.GetUpperBound(0))
                    Array.Copy(ProvaX(Ns).strati, TotSt, ProvaX(Ns).strati.Length)
                ElseIf ProvaX(Ns).TipoElaborazione = 1 Then
                    ReDim TotSt(ProvaXPasso(Ns).strati.GetUpperBound(0))
                    Array.Copy(ProvaXPasso(Ns).strati, TotSt, ProvaXPasso(Ns).strati.Length)
                End If
                ' Layers are written from 1 to the upper bound; element 0 is used only as the top
                ' reference depth.
                TotNst = UBound(TotSt)
                WriteLine(KFile, "NStrati", CStr(TotNst))

                For j = 1 To TotNst
                    ' Thickness is the difference of consecutive z values, e.g. z 1.5 then 4.0
                    ' gives 2.5.
                    dp = TotSt(j).z - (TotSt(j - 1).z)
                    WriteLine(KFile, "Prof", dp)
                    WriteLine(KFile, "Colore", TotSt(j).Colore)
                    WriteLine(KFile, "PathRetini", TotSt(j).PathRetini)
                    WriteLine(KFile, "Descrizione", TotSt(j).Descrizione)
                    WriteLine(KFile, "TipoTerr", TotSt(j).TipoTerr)
                    WriteLine(KFile, "Npm", TotSt(j).NsptMedio)
                    WriteLine(KFile, "NpmCor", TotSt(j).NsptMedioC)


                    ' Type 1 writes the P_Incoerenti values, 2 the P_Coesivi values, and 3
                    ' P_Incoerenti plus Cu from P_Coesivi; any other type writes no parameter
                    ' records for that layer.
                    Select Case TotSt(j).TipoTerr

                        Case 1
                            ' Unit weights go through the TonnMetriCubo_To_KNewMetriCubo
                            ' conversion and moduli through KgCentimetriQuadri_To_KNewMetriQuadri;
                            ' unused fields are still written as empty strings so every handled
                            ' type writes the same nine labels.
                            WriteLine(KFile, "P_UV", Conversion.SdMetricConvert_Weigth(TotSt(j).P_Incoerenti.Peso_unita_di_volume, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo))
                            WriteLine(KFile, "P_US", Conversion.SdMetricConvert_Weigth(TotSt(j).P_Incoerenti.Peso_unita_di_volume_Saturo, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo))
                            WriteLine(KFile, "Fi", CStr(TotSt(j).P_Incoerenti.Angolo_Attrito))
                            WriteLine(KFile, "Coesione", "")
                            WriteLine(KFile, "cU", "")
                            WriteLine(KFile, "CrE", Conversion.SdMetricConvert_Pressure(TotSt(j).P_Incoerenti.Modulo_Young, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                            WriteLine(KFile, "Coe", Conversion.SdMetricConvert_Pressure(TotSt(j).P_Incoerenti.Modulo_Edometrico, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                            WriteLine(KFile, "Poi", CStr(TotSt(j).P_Incoerenti.Modulo_Poisson))
                            WriteLine(KFile, "Vs", CStr(TotSt(j).P_Incoerenti.Velocita_Onde))

                        Case 2
                            WriteLine(KFile, "P_UV", Conversion.SdMetricConvert_Weigth(TotSt(j).P_Coesivi.PUV, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo))
                            WriteLine(KFile, "P_US", Conversion.SdMetricConvert_Weigth(TotSt(j).P_Coesivi.PUV_Saturo, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo))
                            WriteLine(KFile, "Fi", "")
                            WriteLine(KFile, "Coesione", "")
                            ' Cu is passed through ValR before the pressure conversion, unlike the
                            ' other fields.
                            WriteLine(KFile, "cU", Conversion.SdMetricConvert_Pressure(ValR(TotSt(j).P_Coesivi.Cu), ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                            WriteLine(KFile, "CrE", Conversion.SdMetricConvert_Pressure(TotSt(j).P_Coesivi.Ey, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                            WriteLine(KFile, "Coe", Conversion.SdMetricConvert_Pressure(TotSt(j).P_Coesivi.Mo, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                            WriteLine(KFile, "Poi", "")
                            WriteLine(KFile, "Vs", CStr(TotSt(j).P_Coesivi.Velocita_Onde))

                        Case 3
                            WriteLine(KFile, "P_UV", Conversion.SdMetricConvert_Weigth(TotSt(j).P_Incoerenti.Peso_unita_di_volume, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo))
                            WriteLine(KFile, "P_US", Conversion.SdMetricConvert_Weigth(TotSt(j).P_Incoerenti.Peso_unita_di_volume_Saturo, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo))
                            WriteLine(KFile, "Fi", CStr(TotSt(j).P_Incoerenti.Angolo_Attrito))
                            WriteLine(KFile, "Coesione", "")
                            WriteLine(KFile, "cU", Conversion.SdMetricConvert_Pressure(ValR(TotSt(j).P_Coesivi.Cu), ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                            WriteLine(KFile, "CrE", Conversion.SdMetricConvert_Pressure(TotSt(j).P_Incoerenti.Modulo_Young, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                            WriteLine(KFile, "Coe", Conversion.SdMetricConvert_Pressure(TotSt(j).P_Incoerenti.Modulo_Edometrico, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                            WriteLine(KFile, "Poi", CStr(TotSt(j).P_Incoerenti.Modulo_Poisson))
                            WriteLine(KFile, "Vs", CStr(TotSt(j).P_Incoerenti.Velocita_Onde))

                    End Select
                Next


                ' Only the Qs of the first water-level entry is exported; with no entry past index
                ' 0, 0 is written instead.
                If UBound(ProvaX(Ns).Qfalda) > 0 Then
                    WriteLine(KFile, "Qfalda", ProvaX(Ns).Qfalda(1).Qs)
                Else
                    WriteLine(KFile, "Qfalda", 0)
                End If

                ' Uses the same step count Nstr as the blow counts, so each test has as many
                ' FaldaCol records as N records.
                For nn = 1 To Nstr
                    WriteLine(KFile, "FaldaCol", ProvaX(Ns).rd(nn))
                Next

            Next

            Finally
                ' Runs even when a write throws, so the file number is released.
                FileClose(KFile)
            End Try

        End If
    End Sub

End Class
