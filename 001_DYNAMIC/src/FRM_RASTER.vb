''' <summary>
''' Lets the user choose a raster image, set its scale and store it as a drawing object. In
''' calibration mode, loading finds the object to edit, reuses the picture already held by the
''' matching raster entry, and fills the fields from that object. Opening a file replaces the
''' preview picture. Measure mode lets the user click two points on the preview and see their
''' distance live. On confirm, the ratio of real to measured distance turns the picture's pixel size
''' into the object's width and height, and the picture goes into the raster entry whose text equals
''' the file path.
''' </summary>
Public Class FRM_RASTER
    ''' <summary>
    ''' Picture shown in the preview; after loading in calibration mode it is the same instance a
    ''' raster entry holds, so it must not be disposed while that entry uses it.
    ''' </summary>
    Private imgCorrente As Image = Nothing

    Private Sub FRM_RASTER_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Translate_TranslateForm(Me)

        MisuraInCorso = False

        ' Only calibration mode looks up an existing object; otherwise the form starts empty.
        If _Calibra Then
            'vedo se c'è un oggetto selezionato nuovo
            CurObj = 0
            ' A selected object with Id 9 wins; failing that, the first Id 9 object is taken and
            ' marked selected so BtnOk_Click finds the same object again.
            For i = 1 To nObj
                If obj(i).Id = 9 And obj(i).Selected Then
                    CurObj = i : Exit For
                End If
            Next
            If CurObj = 0 Then
                'cerco vecchio oggetto selezionato con selezione vecchia
                For i = 1 To nObj
                    If obj(i).Id = 9 Then
                        CurObj = i : obj(i).Selected = True : Exit For
                    End If
                Next
            End If

            ' With no Id 9 object at all, the form shows a message and closes.
            If CurObj = 0 Then
                MessageBox.Show(Lr(829, ""), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information) : Me.Close() : Exit Sub
            Else
                ' If no raster entry has the object's text, imgCorrente stays Nothing and Redraw
                ' only draws the empty document.
                For i = 1 To UBound(RastObj)
                    If RastObj(i).Text = obj(CurObj).Text Then
                        imgCorrente = RastObj(i).Pic
                        Exit For
                    End If
                Next
            End If

            Redraw()
            VD.ZoomAll()

            TBimg.Text = obj(CurObj).Text
            ' Only the first vertex is shown as the origin.
            TBX.Text = obj(CurObj).Vert(1).x
            TBY.Text = obj(CurObj).Vert(1).Y
            TBDistanzareale.Text = obj(CurObj).DistanzaReale.ToString
            TbDistanzaMisurata.Text = obj(CurObj).Distanzamisurata.ToString
        End If
    End Sub

    Dim _Calibra As Boolean
    WriteOnly Property Calibra As Boolean
        Set(value As Boolean)
            _Calibra = value
        End Set
    End Property

    Private Sub BTNOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTNOpen.Click
        ' Istanza nuova di Openfiledialog ad ogni click sul bottone in modo da resettarlo 
        '   in modo da impostare il path sempre alla cartella dell'ultima immagine aperta
        Using OFD As New OpenFileDialog

            OFD.Filter = "All files (*.*)|*.*"

            If OFD.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub


            Me.TBimg.Text = OFD.FileName
            ' The old image is disposed before it is replaced so its memory is released, unless a
            ' raster entry still uses it.
            If Not imgCorrente Is Nothing AndAlso Not ImmagineCondivisa(imgCorrente) Then imgCorrente.Dispose()
            imgCorrente = LoadImageNoLock(OFD.FileName)
        End Using

        Redraw()
        VD.ZoomAll()
    End Sub

    Sub Redraw()
        VD.ActiveDocument.SetAsDefaultCad()
        ' Clearing first means each call leaves at most one picture in the document.
        VD.ActiveDocument.Cls()
        If imgCorrente Is Nothing Then
            VD.ActiveDocument.DrawAll()
            Exit Sub
        End If


        Dim Larg As Integer = imgCorrente.Width
        Dim Alt As Integer = imgCorrente.Height

        ' The picture sits at 0,0 sized to its pixel width and height, so a 1200x800 image spans
        ' 0..1200 by 0..800 in the preview.
        Dim p = VD.ActiveDocument.dwPicture(0, 0, imgCorrente, Larg, Alt, 0, Nothing, Nothing, Nothing, False)
        p.Stretch = 1
        VD.ActiveDocument.DrawAll()
    End Sub

    Private Sub BtnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOk.Click

        Dim imgChoosed As String = TBimg.Text

        ' If the path is not an existing file, nothing happens and the dialog stays open.
        If System.IO.File.Exists(imgChoosed) Then

            Dim xOrigine As Single = ValR(TBX.Text)
            Dim yOrigine As Single = ValR(TBY.Text)

            Dim DistanzaReale As Single = ValR(TBDistanzareale.Text)
            Dim DistanzaMisurata As Single = ValR(TbDistanzaMisurata.Text)

            Dim EP As New ErrorProvider()
            ' Both distances must be positive; a zero measured distance would divide by zero in
            ' the ratio below.
            If DistanzaReale <= 0 OrElse DistanzaMisurata <= 0 Then
                EP.SetError(TBDistanzareale, "La distanza reale/misurata non può essere zero o minore.")
                EP.SetError(TbDistanzaMisurata, "La distanza reale/misurata non può essere zero o minore.")
                Exit Sub
            End If

            ' Ratio of real to measured length: real 100 and measured 50 give 2.
            Dim moltiplicatore As Single = DistanzaReale / DistanzaMisurata

            CurObj = 0
            For i = 1 To nObj
                If obj(i).Id = 9 And obj(i).Selected Then
                    CurObj = i : Exit For
                End If
            Next
            ' idx starts at the last index so the increment below appends one slot for a new
            ' object. An existing object reuses the entry with the same text, or gets a new slot
            ' when none matches.
            Dim idx As Integer = UBound(RastObj)
            If CurObj <> 0 Then
                idx = 0
                For i = 1 To UBound(RastObj)
                    If RastObj(i).Text = obj(CurObj).Text Then idx = i : Exit For
                Next
                If idx = 0 Then
                    idx = UBound(RastObj) + 1
                    ReDim Preserve RastObj(idx)
                End If
            End If
            If CurObj = 0 Then
                idx += 1
                ReDim Preserve RastObj(idx)
                RastObj(idx).Text = imgChoosed
                ' A new object takes its first vertex from the origin fields; an existing object
                ' keeps its current vertex.
                CurObj = NewObj(9, 0)
                NewVert(CurObj, xOrigine, yOrigine)
            End If

            obj(CurObj).DistanzaReale = ValR(TBDistanzareale.Text)
            obj(CurObj).Distanzamisurata = ValR(TbDistanzaMisurata.Text)


            ' The old picture is disposed unless it is the preview's instance, then a fresh copy
            ' is loaded so the entry owns its own image.
            If RastObj(idx).pic IsNot Nothing AndAlso RastObj(idx).pic IsNot imgCorrente Then RastObj(idx).pic.Dispose()

            RastObj(idx).pic = LoadImageNoLock(imgChoosed)
            RastObj(idx).Text = imgChoosed


            ' Pixel size times the ratio gives the object's size: an 800x600 picture with ratio 2
            ' becomes 1600 by 1200.
            obj(CurObj).W = RastObj(idx).pic.Width * moltiplicatore
            obj(CurObj).h = RastObj(idx).pic.Height * moltiplicatore
            obj(CurObj).Text = imgChoosed

            obj(CurObj).Risoluzione = 1

            Me.DialogResult = DialogResult.OK


        End If
    End Sub

    Private Function ImmagineCondivisa(ByVal img As Image) As Boolean
        ' Starts at index 0, so slot 0 is checked too, unlike the other loops over RastObj.
        For i = 0 To UBound(RastObj)
            If RastObj(i).Pic Is img Then Return True
        Next
        Return False
    End Function

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Dim _misuraInCorso As Boolean
    Property MisuraInCorso As Boolean
        Get
            Return _misuraInCorso
        End Get
        Set(value As Boolean)
            ' Gray marks measure mode as active; when it is off, the zoom item's colour is copied
            ' back as the normal look.
            If value Then
                MisuraDistanzaToolStripMenuItem.BackColor = Color.Gray
            Else
                MisuraDistanzaToolStripMenuItem.BackColor = ZoomTuttoToolStripMenuItem.BackColor
            End If
            _misuraInCorso = value
        End Set
    End Property

    'Punti della misura della scala
    Friend TMPPoints As New List(Of PointF)

    Private Sub MisuraDistanzaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MisuraDistanzaToolStripMenuItem.Click
        MisuraInCorso = Not MisuraInCorso
    End Sub

    Private Sub VD_MouseDown(sender As Object, e As MouseEventArgs) Handles VD.MouseDown
        Dim mx As Single = GetCadTransposedMouseX(VD, e)
        Dim my As Single = GetCadTransposedMouseY(VD, e)

        If MisuraInCorso Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' A third click starts a new measurement: the two stored points are dropped before
                ' the new first point is added.
                If TMPPoints.Count > 1 Then TMPPoints.Clear()
                TMPPoints.Add(New PointF(mx, my))
            End If
        End If
    End Sub

    Private Sub VD_MouseMove(sender As Object, e As MouseEventArgs) Handles VD.MouseMove
        Dim mx As Single = GetCadTransposedMouseX(VD, e)
        Dim my As Single = GetCadTransposedMouseY(VD, e)

        If MisuraInCorso Then
            ' The live preview is drawn only between the first and second click.
            If TMPPoints.Count = 1 Then
                ' The dimension and its label are created in the document and removed at once with
                ' RemoveLastObject. They therefore exist only as the temporary objects passed to
                ' dwTempObject.
                Dim dimTMP = VD.ActiveDocument.dwDim(TMPPoints(0).X, TMPPoints(0).Y, mx, my, 1, 10, 10, Color.Black)
                dimTMP.Text = ""
                VD.ActiveDocument.RemoveLastObject()

                ' The label shows the distance from the first point to the cursor, rounded to two
                ' decimals and placed at the cursor.
                Dim txtTMP = VD.ActiveDocument.dwPrint(Math.Round(Distanza(TMPPoints(0).X, TMPPoints(0).Y, mx, my), 2).ToString & " mm", mx, my, 9, 0, Color.Black)
                txtTMP.IsPixelFixed = True
                VD.ActiveDocument.RemoveLastObject()

                VD.dwTempObject(New List(Of Dormeto.xDirectCad.DormeToCad.Objects.GCadObjBase) From {dimTMP, txtTMP})
            End If
        End If
    End Sub

    Private Sub VD_MouseUp(sender As Object, e As MouseEventArgs) Handles VD.MouseUp
        ' Each mouse release clears the document and draws the picture again.
        Redraw()
    End Sub

    Private Sub ZoomTuttoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomTuttoToolStripMenuItem.Click
        VD.ZoomAll()
    End Sub
End Class
