' Copies the values that a correlation method produced in the selected rows of grid FG2 into the
' layer records in strati, and mirrors them into an output table through cStampa. The handler
' first maps the parameter name in Txtparent to table columns for the correlation name, the value
' and an optional extra value, with a different layout when SintesiUscite is 1. An unknown name,
' or a selected column that is too far left, ends it early. It then gathers the selected rows up
' to the last numbered layer and stores each value with the Textmetodo name in the matching strati
' field, keeping copies by grid row in C1, C2 and C3 before dividing the stored value by a
' UnitUser factor. Finally each collected row is written to the table and its cells are colored.
Partial Friend Class FRM_Correlazioni
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs from the send-correlation menu item and reads FG2's current selection (Row, RowSel,
    ''' ColSel) together with the Txtparent and Textmetodo text, so these must be set before the
    ''' menu is used.
    ''' </summary>
    Public Sub mnuinviacorrelazione_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles mnuinviacorrelazione.Click
        ' Any failing statement, such as a missing grid cell or a failed conversion, is skipped
        ' and execution continues with the next one, so strati and the table can end up partly
        ' updated.
        On Error Resume Next
        ' The parameter name is matched exactly and case-sensitively, after trimming, against the
        ' literals below; a name that matches nothing leaves the columns at -10 and the handler
        ' exits.
        Dim Methods$ = Trim(Me.Txtparent.Text)
        ' These become arrays indexed by grid row that hold the correlation name (C1), the value
        ' (C2) and an extra value (C3); they are late-bound Objects, so a cell can hold text or a
        ' number.
        Dim C1, C2, C3
        ' -10 means no column was chosen. RowTxt_Codice is the table column for the correlation
        ' name and R_Method1 is the column for the value; when the two are equal, only the value
        ' is written.
        Dim RowTxt_Codice As Short = -10, R_Method1 As Short = RowTxt_Codice
        ' Table column for the extra C3 value. It stays at -10, so nothing extra is printed,
        ' except for the friction-angle cases that set it below.
        Dim C_Codice_Servizio As Short = RowTxt_Codice
        Dim ii As Short
        ' Count of leading grid rows whose column 1 holds a nonzero layer number; the selection is
        ' clipped to it.
        Dim NumStList As Short
        Dim i As Short, RowStart_Metodi As Short, RowEnd_Metodi As Short
        Dim NumS, i1, i2, i3 As Short
        ' Id of the output table; 0 skips the whole output loop.
        Dim Codice_Servizio_fine As Integer
        Dim RigaTabella As Object
            ' Summary mode puts every parameter in one shared table, each in its own column, and
            ' uses the same column for name and value.
            If SintesiUscite = 1 Then
                ' Select Case runs only the first matching block. Example: "Modulo G" sets column
                ' 12 for both name and value, so only the value lands in column 12.
                Select Case Methods
                    Case "Coesione Non drenata"
                        RowTxt_Codice = 8
                        R_Method1 = RowTxt_Codice
                    Case "Peso di Volume", "Peso di volume"
                        RowTxt_Codice = 5
                        R_Method1 = RowTxt_Codice
                    Case "Peso di volume Saturo", "Saturated weigth"
                        RowTxt_Codice = 6
                        R_Method1 = RowTxt_Codice
                    Case "Modulo Edometrico", "Modulo Edometrico"
                        RowTxt_Codice = 9
                        R_Method1 = RowTxt_Codice
                    Case "Angolo d'Attrito di Taglio (A.G.I.)"
                        RowTxt_Codice = 7
                        R_Method1 = RowTxt_Codice
                    Case "Modulo di Young"
                        RowTxt_Codice = 10
                        R_Method1 = RowTxt_Codice
                    Case "Modulo di Poisson"
                        RowTxt_Codice = 11
                        R_Method1 = RowTxt_Codice
                    Case "Modulo G"
                        RowTxt_Codice = 12
                        R_Method1 = RowTxt_Codice
                    Case "Modul di Young"
                        RowTxt_Codice = 10
                        R_Method1 = RowTxt_Codice
                    Case "Modulo Edometrico", "Modulo Edometrico"
                        RowTxt_Codice = 9
                        R_Method1 = RowTxt_Codice
                    Case "Velocita' delle onde", "Velocita' delle onde"
                        RowTxt_Codice = 13
                        R_Method1 = RowTxt_Codice
                    Case "Angolo d'Attrito di Punta"
                        RowTxt_Codice = 7
                        R_Method1 = RowTxt_Codice
                        ' In summary mode only friction angle from tip carries an extra value, and
                        ' it goes to column 3.
                        C_Codice_Servizio = 3
                    End Select
                ' A selected column of 2 or less is not copied, and the handler ends.
                If FG2.ColSel <= 2 Then Exit Sub
            Else
                ' Outside summary mode these parameters use a table per parameter, with the name
                ' in column 4 and the value in column 5.
                If Methods = "Coesione Non drenata" Or Methods = "Modulo Edometrico" Or Methods = "Modulo di Young" Or
                   Methods = "Classificazione A.G.I." Or Methods = "Peso di Volume" Or Methods = "Peso di volume Saturo" Or
                   Methods = "Resistenza alla Punta" Or Methods = "Velocita' delle onde" Then
                    RowTxt_Codice = 4 : R_Method1 = 5
                    If FG2.ColSel <= 2 Then Exit Sub
                ElseIf Methods = "Angolo d'Attrito di Taglio (A.G.I.)" Or Methods = "Angolo d'Attrito di Punta" Then
                    C_Codice_Servizio = 4 : RowTxt_Codice = 5 : R_Method1 = 6
                    If FG2.ColSel <= 2 Then Exit Sub
                ElseIf Methods = "Densita' relativa" Or Methods = "Angolo d'Attrito di Taglio (A.G.I.)" Or Methods = "Modul di Young" Or
                    Methods = "Classificazione AGI" Or Methods = "Peso di volume" Or Methods = "Modulo G" Or
                    Methods = "Modulo di Poisson" Or Methods = "Ko" Or Methods = "Potenziale di liquefazione" Or
                    Methods = "Velocita' delle onde" Or Methods = "Friction angle" Or Methods = "Modulo Edometrico" Or
                    Methods = "Saturated weigth" Or Methods = "Tip resistence" Then
                    RowTxt_Codice = 5 : R_Method1 = 6
                    If FG2.ColSel <= 3 Then Exit Sub
                End If
            End If

        ' Still -10 only when the name matched no case in the active mode.
        If RowTxt_Codice = -10 Then Exit Sub
        ' The copy walks grid rows from the anchor row FG2.Row down to FG2.RowSel.
        RowStart_Metodi = FG2.Row
        RowEnd_Metodi = FG2.RowSel
        ' Defaults to the last grid row when no empty layer number is found.
        NumStList = CShort(FG2.Rows.Count - 1)
        ' Stops at the first row whose column 1 evaluates to 0. Example: rows 1 to 6 are numbered
        ' and row 7 is empty, so NumStList = 6 and a selection of rows 4 to 9 is clipped to rows 4
        ' to 6.
        For ii = 1 To FG2.Rows.Count - 1
            If Val(FG2.Item(ii, 1)) = 0 Then NumStList = ii - 1 : Exit For
        Next
        If RowEnd_Metodi > NumStList Then RowEnd_Metodi = NumStList
        ' For that example NumS = 3.
        NumS = RowEnd_Metodi - RowStart_Metodi + 1
        ' One-based: entry k holds the layer number and the grid row of the k-th selected row, and
        ' index 0 is unused. UBound(MatrStr) = NumS bounds every per-method loop.
        Dim MatrStr(NumS, 2) As Short
        ' Sized to the grid row count so they can be indexed directly by grid row (i2 in the copy
        ' loops, i3 in the output loop).
        C1 = New Object(FG2.Rows.Count) {} : C2 = New Object(FG2.Rows.Count) {} : C3 = New Object(FG2.Rows.Count) {}
        i1 = 0
        For i3 = RowStart_Metodi To RowEnd_Metodi
            i1 = i1 + 1
            ' The layer number read from the grid's first column selects which strati record
            ' receives the value.
            MatrStr(i1, 1) = Val(FG2.Item(i3, 1))
            MatrStr(i1, 2) = i3
        Next i3
        Codice_Servizio_fine = 0
        ' In summary mode all parameters go to TabellaSintetica_TID. Each IIf below picks the
        ' parameter's own table only while the id is still 0.
        If SintesiUscite = 1 Then Codice_Servizio_fine = TabellaSintetica_TID
        ' Each block takes, for each selected row, the cell in the selected column, stores it and
        ' the Textmetodo name in the layer's field, and records both in C2 and C1 under the grid
        ' row.
        Select Case Methods
            Case "Velocita' delle onde"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableCoesiviID.Velocita_Onde, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' Velocity is stored as read, with no unit factor applied.
                    strati(i).P_Coesivi.Velocita_Onde = ValR(FG2.Item(i2, FG2.ColSel))
                    strati(i).P_Coesivi.Correlazione.Velocita_Onde = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Coesivi.Velocita_Onde
                    C1(i2) = strati(i).P_Coesivi.Correlazione.Velocita_Onde
                Next i1
            Case "Coesione Non drenata"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableCoesiviID.Coesione_Non_drenata, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    strati(i).P_Coesivi.Cu = FG2.Item(i2, FG2.ColSel)
                    strati(i).P_Coesivi.Correlazione.CorCu = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Coesivi.Cu
                    C1(i2) = strati(i).P_Coesivi.Correlazione.CorCu
                    strati(i).P_Coesivi.Cu = ValR(C2(i2)) / UnitUser.Fat_C
                Next i1
            Case "Resistenza alla Punta"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableCoesiviID.Qc, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' Same capture-then-divide order as Cu, but with Fat_M.
                    strati(i).P_Coesivi.Qc = FG2.Item(i2, FG2.ColSel)
                    strati(i).P_Coesivi.Correlazione.Qc = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Coesivi.Qc
                    C1(i2) = strati(i).P_Coesivi.Correlazione.Qc
                    strati(i).P_Coesivi.Qc = ValR(C2(i2)) / UnitUser.Fat_M
                Next i1
            Case "Modulo Edometrico"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableCoesiviID.Modulo_Edometrico, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' The comma is replaced because Val accepts only a period as decimal
                    ' separator: "12,5" gives 12.5 instead of 12. If Fat_M were 10, Mo would end
                    ' at 1.25 while C2 keeps 12.5.
                    strati(i).P_Coesivi.Mo = Val(Replace(FG2.Item(i2, FG2.ColSel), ",", "."))
                    strati(i).P_Coesivi.Correlazione.Mo = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Coesivi.Mo
                    C1(i2) = strati(i).P_Coesivi.Correlazione.Mo
                    strati(i).P_Coesivi.Mo = C2(i2) / UnitUser.Fat_M
                Next i1
            Case "Modulo di Young"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableCoesiviID.Modulo_Young, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    strati(i).P_Coesivi.Ey = Val(Replace(FG2.Item(i2, FG2.ColSel), ",", "."))
                    strati(i).P_Coesivi.Correlazione.Ey = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Coesivi.Ey
                    C1(i2) = strati(i).P_Coesivi.Correlazione.Ey
                    strati(i).P_Coesivi.Ey = C2(i2) / UnitUser.Fat_M
                Next i1
            Case "Classificazione A.G.I."

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableCoesiviID.Classificazione_AGI, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' The classification is copied as is, with no numeric conversion or unit
                    ' factor.
                    strati(i).P_Coesivi.C_AGI = FG2.Item(i2, FG2.ColSel)
                    strati(i).P_Coesivi.Correlazione.C_AGI = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Coesivi.C_AGI
                    C1(i2) = strati(i).P_Coesivi.Correlazione.C_AGI
                Next i1
            Case "Peso di Volume"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableCoesiviID.Peso_unita_di_volume, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    strati(i).P_Coesivi.PUV = ValR(FG2.Item(i2, FG2.ColSel))
                    strati(i).P_Coesivi.Correlazione.PUV = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Coesivi.PUV
                    C1(i2) = strati(i).P_Coesivi.Correlazione.PUV
                    strati(i).P_Coesivi.PUV = ValR(C2(i2)) / UnitUser.Fat_P
                Next i1
            Case "Peso di volume Saturo"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableCoesiviID.Peso_unita_di_volume_Saturo, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' Same pattern as the unit weight, also using Fat_P.
                    strati(i).P_Coesivi.PUV_Saturo = ValR(FG2.Item(i2, FG2.ColSel))
                    strati(i).P_Coesivi.Correlazione.PUVSATURO = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Coesivi.PUV_Saturo
                    C1(i2) = strati(i).P_Coesivi.Correlazione.PUVSATURO
                    strati(i).P_Coesivi.PUV_Saturo = ValR(C2(i2)) / UnitUser.Fat_P
                Next i1
            Case "Densita' relativa"

                ' From here on the values go into P_Incoerenti and, outside summary mode, into
                ' TableIncoerentiID tables.
                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Densita, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    strati(i).P_Incoerenti.Densita = ValR(FG2.Item(i2, FG2.ColSel))
                    strati(i).P_Incoerenti.Correlazione.Densita = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Incoerenti.Densita
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Densita
                Next i1
            Case "Tip resistence"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Qc, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' C2 keeps the ValR result, which is then divided by Fat_M for storage.
                    strati(i).P_Incoerenti.Qc = ValR(FG2.Item(i2, FG2.ColSel))
                    strati(i).P_Incoerenti.Correlazione.Qc = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Incoerenti.Qc
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Qc
                    strati(i).P_Incoerenti.Qc = C2(i2) / UnitUser.Fat_M
                Next i1
            Case "Angolo d'Attrito di Taglio (A.G.I.)", "Friction angle"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Angolo_Attrito, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' The angle is copied raw. C3 takes the layer's NsptMedioC, which is printed
                    ' only when C_Codice_Servizio was set (non-summary mode for these two names).
                    strati(i).P_Incoerenti.Angolo_Attrito = FG2.Item(i2, FG2.ColSel)
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = Trim(Textmetodo.Text)
                    C3(i2) = strati(i).NsptMedioC
                    C2(i2) = strati(i).P_Incoerenti.Angolo_Attrito
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Angolo_Attrito
                Next i1
            Case "Angolo d'Attrito di Punta"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Angolo_Attrito, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    strati(i).P_Incoerenti.Angolo_Attrito = FG2.Item(i2, FG2.ColSel)
                    ' The fixed suffix is appended directly to the Textmetodo text with no
                    ' separator, and C3 carries the layer's N160 behind an "N160=" prefix.
                    strati(i).P_Incoerenti.Correlazione.Angolo_Attrito = Trim(Textmetodo.Text) & "Robertson&Campanella"
                    C3(i2) = "N160=" & strati(i).P_Incoerenti.N160
                    C2(i2) = strati(i).P_Incoerenti.Angolo_Attrito
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Angolo_Attrito
                Next i1
            Case "Modul di Young"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Modulo_Young, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' Stored value divided by Fat_M after C2 has kept the displayed value.
                    strati(i).P_Incoerenti.Modulo_Young = ValR(FG2.Item(i2, FG2.ColSel))
                    strati(i).P_Incoerenti.Correlazione.Modulo_Young = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Incoerenti.Modulo_Young
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Modulo_Young
                    strati(i).P_Incoerenti.Modulo_Young = C2(i2) / UnitUser.Fat_M
                Next i1
            Case "Modulo Edometrico"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Modulo_Edometrico, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' Same pattern as Young's modulus, using Fat_M.
                    strati(i).P_Incoerenti.Modulo_Edometrico = ValR(FG2.Item(i2, FG2.ColSel))
                    strati(i).P_Incoerenti.Correlazione.Modulo_Edometrico = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Incoerenti.Modulo_Edometrico
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Modulo_Edometrico
                    strati(i).P_Incoerenti.Modulo_Edometrico = C2(i2) / UnitUser.Fat_M
                Next i1
            Case "Classificazione AGI"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Classificazione_AGI, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' Copied as is, like the cohesive classification.
                    strati(i).P_Incoerenti.Classificazione_AGI = FG2.Item(i2, FG2.ColSel)
                    strati(i).P_Incoerenti.Correlazione.Classificazione_AGI = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Incoerenti.Classificazione_AGI
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Classificazione_AGI
                Next i1
            Case "Peso di volume"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Peso_unita_di_volume, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    strati(i).P_Incoerenti.Peso_unita_di_volume = ValR(FG2.Item(i2, FG2.ColSel))
                    strati(i).P_Incoerenti.Correlazione.Peso_unita_di_volume = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Incoerenti.Peso_unita_di_volume
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Peso_unita_di_volume
                    strati(i).P_Incoerenti.Peso_unita_di_volume = C2(i2) / UnitUser.Fat_P
                Next i1
            Case "Saturated weigth"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Peso_unita_di_volume_Saturo, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    strati(i).P_Incoerenti.Peso_unita_di_volume_Saturo = ValR(FG2.Item(i2, FG2.ColSel))
                    strati(i).P_Incoerenti.Correlazione.Peso_unita_di_volume_Saturo = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Incoerenti.Peso_unita_di_volume_Saturo
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Peso_unita_di_volume_Saturo
                    strati(i).P_Incoerenti.Peso_unita_di_volume_Saturo = C2(i2) / UnitUser.Fat_P
                Next i1
            Case "Modulo di Poisson"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Modulo_Poisson, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' No unit factor is applied to this value.
                    strati(i).P_Incoerenti.Modulo_Poisson = ValR(FG2.Item(i2, FG2.ColSel))
                    strati(i).P_Incoerenti.Correlazione.Modulo_Poisson = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Incoerenti.Modulo_Poisson
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Modulo_Poisson
                Next i1
            Case "Modulo G"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Modulo_G, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    strati(i).P_Incoerenti.Modulo_G = ValR(FG2.Item(i2, FG2.ColSel))
                    strati(i).P_Incoerenti.Correlazione.Modulo_G = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Incoerenti.Modulo_G
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Modulo_G
                    strati(i).P_Incoerenti.Modulo_G = C2(i2) / UnitUser.Fat_M
                Next i1
            Case "Velocita' delle onde"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Velocita_Onde, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' Stored without a unit factor.
                    strati(i).P_Incoerenti.Velocita_Onde = ValR(FG2.Item(i2, FG2.ColSel))
                    strati(i).P_Incoerenti.Correlazione.Velocita_Onde = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Incoerenti.Velocita_Onde
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Velocita_Onde
                Next i1
            Case "Potenziale di liquefazione"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Potenziale_LiqueFazione, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' Raw cell content, with no numeric conversion.
                    strati(i).P_Incoerenti.Potenziale_LiqueFazione = FG2.Item(i2, FG2.ColSel)
                    strati(i).P_Incoerenti.Correlazione.Potenziale_LiqueFazione = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Incoerenti.Potenziale_LiqueFazione
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Potenziale_LiqueFazione
                Next i1
            Case "Ko"

                Codice_Servizio_fine = IIf(Codice_Servizio_fine = 0, TableIncoerentiID.Modulo_Ko, Codice_Servizio_fine)
                For i1 = 1 To UBound(MatrStr)
                    i = MatrStr(i1, 1)
                    i2 = MatrStr(i1, 2)
                    ' Stored without a unit factor.
                    strati(i).P_Incoerenti.Modulo_Ko = ValR(FG2.Item(i2, FG2.ColSel))
                    strati(i).P_Incoerenti.Correlazione.Modulo_Ko = Trim(Textmetodo.Text)
                    C2(i2) = strati(i).P_Incoerenti.Modulo_Ko
                    C1(i2) = strati(i).P_Incoerenti.Correlazione.Modulo_Ko
                Next i1
        End Select

        ' Every cell written below is given the light-green ARGB color.
        Dim LightYellowColor As Integer = Color.LightGreen.ToArgb
        ' An Integer in If counts as True when nonzero, so no table is written when no block
        ' matched outside summary mode.
        If Codice_Servizio_fine Then
            For i3 = RowStart_Metodi To RowEnd_Metodi
                If SintesiUscite = 1 Then
                    ' The summary table is addressed by layer number and the other tables by grid
                    ' row, both plus one. Example: grid rows 3 and 4 hold layers 2 and 3, so
                    ' summary mode writes table rows 3 and 4, otherwise rows 4 and 5. The MatrStr
                    ' index i3 - RowStart_Metodi + 1 maps back to entry k.
                    RigaTabella = MatrStr(i3 - RowStart_Metodi + 1, 1)
                Else
                    RigaTabella = i3
                End If
                ' The extra value is written only when a column was chosen for it; for the other
                ' methods C3 entries stay Nothing.
                If C_Codice_Servizio <> (-10) Then cStampa.TableAssignvalue(Codice_Servizio_fine, RigaTabella + 1, C_Codice_Servizio, C3(i3), LightYellowColor)
                    ' In summary mode the name and value columns coincide, so the name is not
                    ' written there.
                    If RowTxt_Codice <> R_Method1 Then
                        cStampa.TableAssignvalue(Codice_Servizio_fine, RigaTabella + 1, RowTxt_Codice, C1(i3), LightYellowColor)
                    End If
                    ' Numeric values are normalized to a period decimal and written with one
                    ' decimal: 18.64 becomes 18.6 (shown with the current culture's separator).
                    ' Text values such as classifications are written unchanged.
                    If IsNumeric(C2(i3)) Then
                        C2(i3) = Val(Replace(C2(i3), ",", "."))
                        cStampa.TableAssignvalue(Codice_Servizio_fine, RigaTabella + 1, R_Method1, Format(C2(i3), "0.0"), LightYellowColor)
                    Else
                        cStampa.TableAssignvalue(Codice_Servizio_fine, RigaTabella + 1, R_Method1, C2(i3), LightYellowColor)
                    End If
            Next i3
        End If
    End Sub
End Class
