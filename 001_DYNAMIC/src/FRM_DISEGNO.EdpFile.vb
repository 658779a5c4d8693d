' Exports the current test (ProvaCorrente) to a sequential text file. The layout is a header of
' test data, the per-step blow counts and their maximum, the layer list with soil properties, the
' water-table level and the rd values. FileOpen and WriteLine set the field separators and
' quoting. A single method, CreafileEdp, fills the whole file through one file number that it
' opens and closes itself.
Imports Dormeto.Translation
Imports Dormeto.Converter
Imports DYNAMIC.Module_Setup
Imports DYNAMIC.Module_Properties
Imports DYNAMIC.Module_MsgBox
Imports DYNAMIC.Module_Wrapper
Imports DYNAMIC.Module_ValR
Imports System.Math

Partial Friend Class FRM_DISEGNO
    Inherits Form

    Sub CreafileEdp(ByRef NomeFile As String)

        Dim cc, y, j As Short
        Dim Prova As Short
        Dim coloremax, i, Fh As Short, NumStrati As Short
        Dim DimensioneStr As Single
        Dim Passo As Single
        Dim i_Strumento As Short
        Dim sTeschi As Strato()
        Dim VertAppoggio As Coord

        'dati Spt - dati generali

        Prova = ProvaCorrente
        ' The step is read from the instrument the test uses. It divides the depth below, so a
        ' zero or negative step shows a message and leaves before any file is created.
        i_Strumento = Find_Strumento(Prova)
        Passo = Strumenti(i_Strumento).Passo
        If Passo <= 0 Then GMsgBox(Lr(852, ax.ir(58970)), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Nothing) : Exit Sub
        ' The number of readings is the depth times 100 divided by the step, rounded by CShort.
        ' For example, Prof 6 and Passo 20 give 600 / 20 = 30 readings. This count drives both the
        ' NColpi loop and the rd loop.
        cc = CShort(ProvaX(Prova).Prof * 100 / Passo)
        Fh = FreeFile()
        ' OpenMode.Output creates the file or truncates an existing one, so an earlier export at
        ' the same path is replaced.
        FileOpen(Fh, NomeFile, OpenMode.Output)

        'scrittura del file EDP
        WriteLine(Fh, ax.ir(59016), ProvaX(Prova).SiglaProva)
        WriteLine(Fh, ax.ir(59040), ax.ir(58556))

        WriteLine(Fh, ax.ir(58568), CstrR(ProvaX(Prova).Prof)) 'profondità finale della prova
        ' The step is written divided by 100, so Passo 20 is stored as 0.2, while the count cc is
        ' written as computed.
        WriteLine(Fh, ax.ir(58774), CstrR(Passo / 100)) 'passo di acquisizione dati
        WriteLine(Fh, ax.ir(58835), CstrR(cc)) 'lunghezza dell'asta

        WriteLine(Fh, ax.ir(59693), CstrR(ProvaX(Prova).Data)) 'data
        WriteLine(Fh, ax.ir(59743), CstrR(ProvaX(Prova).Note)) 'note

        VertAppoggio = ProvaX(Prova).VertCad

        ' Each vertex goes out as a single field, with its X, Y and z joined by the separator
        ' string, rather than as three fields.
        WriteLine(Fh, ax.ir(59769), CstrR(VertAppoggio.X) & ax.ir(37808) & CStr(VertAppoggio.Y) & ax.ir(37808) & CStr(VertAppoggio.z))
        WriteLine(Fh, ax.ir(37831), CstrR(ProvaX(Prova).Vert(0).X) & ax.ir(37808) & CStr(ProvaX(Prova).Vert(0).Y) & ax.ir(37808) & CStr(ProvaX(Prova).Vert(0).z))

        WriteLine(Fh, ax.ir(36896), CStr(CShort(OpzChart.ScalaNImpos)))
        WriteLine(Fh, ax.ir(37275), OpzChart.ValoreMaxN)
        WriteLine(Fh, ax.ir(37808), ax.ir(37808)) 'Note/Descrizione falda
        WriteLine(Fh, ax.ir(37326), "") 'nr Colpi
        WriteLine(Fh, ax.ir(37353), ax.ir(38415)) '---------------------------------------------------------------------------------------------

        'scrittura delle impostazioni di scala
        coloremax = 0
        ' Readings are read from index 1 to cc, so index 0 of NColpi is not exported. coloremax
        ' starts at 0, so the recorded maximum is never below 0.
        For j = 1 To cc
            i = ProvaX(Prova).NColpi(j)
            If i > coloremax Then coloremax = i
            WriteLine(Fh, ax.ir(38431), CStr(i))
        Next
        WriteLine(Fh, ax.ir(38449), CStr(coloremax)) 'max tra colpi da ogni 25 centimetri

        WriteLine(Fh, ax.ir(38483), ProvaX(Prova).ColoreProva) 'colore della prova
        '--------------------------------------------------------------------------------------------

        'scrittura degli strati
        '-----------------
        If ProvaX(Prova).TipoElaborazione = 0 Then
            ' The layer source depends on the processing type: 0 takes the layers of ProvaX and 1
            ' takes those of ProvaXPasso. Only these two values fill sTeschi.
            ReDim sTeschi(ProvaX(Prova).strati.GetUpperBound(0))
            Array.Copy(ProvaX(Prova).strati, sTeschi, ProvaX(Prova).strati.Length)
        Else

            If ProvaX(Prova).TipoElaborazione = 1 Then
                ReDim sTeschi(ProvaXPasso(Prova).strati.GetUpperBound(0))
                Array.Copy(ProvaXPasso(Prova).strati, sTeschi, ProvaXPasso(Prova).strati.Length)
            End If
        End If
        ' The upper bound is used as the count because element 0 is only the starting depth of the
        ' first layer, and layers run from 1 to NumStrati.
        NumStrati = UBound(sTeschi)
        WriteLine(Fh, ax.ir(38502), CStr(NumStrati)) 'numero di strati

        For j = 1 To NumStrati
            ' Thickness is the depth difference to the previous boundary. With z(0)=0, z(1)=1.5
            ' and z(2)=4, the two layers get 1.5 and 2.5.
            DimensioneStr = sTeschi(j).z - sTeschi(j - 1).z
            WriteLine(Fh, ax.ir(38537), CstrR(DimensioneStr)) 'spessore dello strato
            WriteLine(Fh, ax.ir(38545), sTeschi(j).Colore) 'Colore dello strato
            'gestione retini
            If IsNothing(sTeschi(j).PathRetini) Then sTeschi(j).PathRetini = ""
            WriteLine(Fh, ax.ir(38586), sTeschi(j).PathRetini)
            WriteLine(Fh, ax.ir(38612), sTeschi(j).Descrizione) 'descrizione dello strato

            'INCOERENTI
            WriteLine(Fh, ax.ir(39675), sTeschi(j).TipoTerr) 'tipo di ter
            WriteLine(Fh, ax.ir(39696), sTeschi(j).NsptMedio) 'Nspt Medio

            WriteLine(Fh, ax.ir(40611), sTeschi(j).NsptMedioC) 'Nspt corretto
            ' The soil type picks which property record feeds the nine lines. Types 1 and 3 read
            ' P_Incoerenti and type 2 reads P_Coesivi. A type outside 1 to 3 writes none of these
            ' lines, which changes the record length for that layer.
            Select Case sTeschi(j).TipoTerr
                Case 1
                    ' Unit weights are converted from t/m³ to kN/m³, and moduli below from kg/cm²
                    ' to kN/m², by the named Conversion functions.
                    WriteLine(Fh, ax.ir(33522), Conversion.SdMetricConvert_Weigth(sTeschi(j).P_Incoerenti.Peso_unita_di_volume, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)) 'peso volume
                    WriteLine(Fh, ax.ir(33548), Conversion.SdMetricConvert_Weigth(sTeschi(j).P_Incoerenti.Peso_unita_di_volume_Saturo, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)) 'peso volume saturo
                    WriteLine(Fh, ax.ir(33562), CstrR(sTeschi(j).P_Incoerenti.Angolo_Attrito)) 'angolo d'attrito
                    ' Values that do not apply to granular soil are written as the fixed
                    ' placeholder string. In this case cu comes before pw, while types 2 and 3
                    ' write pw before cu.
                    WriteLine(Fh, ax.ir(33600), ax.ir(33595)) 'cu kPa
                    WriteLine(Fh, ax.ir(33587), ax.ir(33595)) 'pw kPa
                    WriteLine(Fh, ax.ir(33618), Conversion.SdMetricConvert_Pressure(sTeschi(j).P_Incoerenti.Modulo_Young, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)) 'modulo di young
                    WriteLine(Fh, ax.ir(33647), Conversion.SdMetricConvert_Pressure(sTeschi(j).P_Incoerenti.Modulo_Edometrico, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)) 'modulo edometrico
                    WriteLine(Fh, ax.ir(33644), CstrR(sTeschi(j).P_Incoerenti.Modulo_Poisson)) 'modulo di poisson
                    WriteLine(Fh, ax.ir(33636), CstrR(sTeschi(j).P_Incoerenti.Velocita_Onde)) 'velocita onde

                Case 2 'coesivo

                    WriteLine(Fh, ax.ir(33522), Conversion.SdMetricConvert_Weigth(sTeschi(j).P_Coesivi.PUV, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)) 'peso volume
                    WriteLine(Fh, ax.ir(33548), Conversion.SdMetricConvert_Weigth(sTeschi(j).P_Coesivi.PUV_Saturo, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)) 'peso volume saturo

                    WriteLine(Fh, ax.ir(33562), ax.ir(33595)) 'angolo d'attrito
                    WriteLine(Fh, ax.ir(33587), ax.ir(33595)) 'pw kPa
                    ' Cu goes through ValR before the pressure conversion, and Poisson gets the
                    ' placeholder in this case.
                    WriteLine(Fh, ax.ir(33600), Conversion.SdMetricConvert_Pressure(ValR(sTeschi(j).P_Coesivi.Cu), ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)) 'cu kPa

                    WriteLine(Fh, ax.ir(33618), Conversion.SdMetricConvert_Pressure(sTeschi(j).P_Coesivi.Ey, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)) 'modulo di young
                    WriteLine(Fh, ax.ir(33647), Conversion.SdMetricConvert_Pressure(sTeschi(j).P_Coesivi.Mo, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)) 'modulo edometrico
                    WriteLine(Fh, ax.ir(33644), ax.ir(33595)) 'modulo di poisson

                    WriteLine(Fh, ax.ir(33636), CStr(sTeschi(j).P_Coesivi.Velocita_Onde)) 'velocita onde

                Case 3 'roccia

                    WriteLine(Fh, ax.ir(33522), Conversion.SdMetricConvert_Weigth(sTeschi(j).P_Incoerenti.Peso_unita_di_volume, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)) 'peso volume
                    WriteLine(Fh, ax.ir(33548), Conversion.SdMetricConvert_Weigth(sTeschi(j).P_Incoerenti.Peso_unita_di_volume_Saturo, ClsMetricConvert.sdConversionTypeWeigth.TonnMetriCubo_To_KNewMetriCubo)) 'peso volume saturo
                    WriteLine(Fh, ax.ir(33562), CstrR(sTeschi(j).P_Incoerenti.Angolo_Attrito)) 'angolo d'attrito
                    WriteLine(Fh, ax.ir(33587), ax.ir(33595))
                    ' Rock takes its cu from the cohesive record, P_Coesivi, and every other value
                    ' from the granular record.
                    WriteLine(Fh, ax.ir(33600), Conversion.SdMetricConvert_Pressure(ValR(sTeschi(j).P_Coesivi.Cu), ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri))
                    WriteLine(Fh, ax.ir(33618), Conversion.SdMetricConvert_Pressure(sTeschi(j).P_Incoerenti.Modulo_Young, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)) 'modulo di young
                    WriteLine(Fh, ax.ir(33647), Conversion.SdMetricConvert_Pressure(sTeschi(j).P_Incoerenti.Modulo_Edometrico, ClsMetricConvert.sdConversionTypePressure.KgCentimetriQuadri_To_KNewMetriQuadri)) 'modulo edometrico
                    WriteLine(Fh, ax.ir(33644), CstrR(sTeschi(j).P_Incoerenti.Modulo_Poisson)) 'modulo di poisson
                    WriteLine(Fh, ax.ir(33636), CstrR(sTeschi(j).P_Incoerenti.Velocita_Onde)) 'velocita onde
            End Select


        Next 'stratigrafia

        ' The first water-table entry is at index 1, so an upper bound of 0 means none is set and
        ' 0 is written.
        If UBound(ProvaX(Prova).Qfalda) > 0 Then
            WriteLine(Fh, ax.ir(32896), ProvaX(Prova).Qfalda(1).Qs)  'Quota falda impostata
        Else
            WriteLine(Fh, ax.ir(32896), 0)
        End If

        For j = 1 To cc
            ' rd uses the same 1 to cc range as the blow counts, so both lists have the same
            ' number of lines.
            WriteLine(Fh, ax.ir(32948), ProvaX(Prova).rd(j))
        Next

        ' The file is closed only at this point. An error on any earlier write skips this line.
        FileClose(Fh)

    End Sub

End Class
