' Fills a ListView with thumbnails of texture image files, and both loaders and the AddImg helpers
' share one module-level ImageList and target ListView. LoadRetiniHatch lists files found
' recursively under a folder read from the registry and captions each with its file name.
' LoadRetini picks a folder by Key and reads an optional per-language description file that maps
' numbers to captions. It then captions each file by the number its name begins with. AddImg must
' run after a loader has set Lv.
Option Strict On

Imports System.IO

Module Module_Texture

    Public Structure Descrizioni
        Dim descrizione As String
        Dim nomefilepat As String
        Dim nomefileimmagine As String
    End Structure


    Private IMG As New ImageList
    ''' <summary>
    ''' Off-screen holder for the last decoded image, disposed before the next one is loaded.
    ''' </summary>
    Private Image1 As New PictureBox
    Private File1() As String
    Private Lv As ListView

    Public Sub LoadRetiniHatch(ByVal m_Lv As ListView, ByVal Language As String, Optional ByVal KEY_REG As String = "DORMETO TEXTURES")

        'PATH DALLA CHIAVE DI REGISTRAZIONE
        Dim PathDir As String
        Dim FileN() As String = Nothing
        ' Parent of the startup folder, used as the base of the default path when the registry has
        ' no value.
        Dim AppPath As String = Directory.GetParent(Application.StartupPath).FullName

        Lv = m_Lv

        PathDir = GetSetting(KEY_REG, ir(11467), ir(11497), AppPath & ir(11491))

        m_Lv.Items.Clear()
        IMG.Images.Clear()
        ' Width and height are set separately, each keeping the other, so the images end up 64 by
        ' 64.
        IMG.ImageSize = New Size(64, IMG.ImageSize.Height)
        IMG.ImageSize = New Size(IMG.ImageSize.Width, 64)

        If Directory.Exists(PathDir) = True Then
            FileN = Directory.GetFiles(PathDir & ir(11507), ir(11505), SearchOption.AllDirectories)

            Dim descrizione As String
            For i As Integer = 0 To UBound(FileN)
                descrizione = Path.GetFileNameWithoutExtension(FileN(i))
                AddImg(FileN(i), descrizione)
            Next
        End If
    End Sub


    Public Function LoadRetini(ByRef Key As String, ByVal m_Lv As ListView, Language As String, Optional ByVal KEY_REG As String = "DORMETO TEXTURES") As Boolean
        Dim Path As String = ""
        Dim i As Integer, TeduX As Integer
        Dim nomefileimmagine As String = ""
        Dim data As String
        Dim x As Integer
        Dim testo1 As String = ""
        Dim incrementox As Double
        Dim v() As String = Nothing
        Dim riga As String
        Dim filetoload As String
        Dim filenamex As String = ""
        Dim path2 As String
        Dim AppPath As String = Directory.GetParent(Application.StartupPath).FullName

        Lv = m_Lv

        Lv.LargeImageList = Nothing

        filenamex = ir(11521) & UCase(Trim(Language)) & ir(11561)


        ' When Key matches no case, Path stays empty and the Directory.Exists check below makes
        ' the function return False.
        Select Case Key
            Case ir(11568)
                Path = GetSetting(KEY_REG, ir(11698), ir(53768), AppPath & ir(53869))
                filetoload = Path & ir(53878)
            Case ir(11623)
                Path = GetSetting(KEY_REG, ir(11698), ir(53898), AppPath & ir(53914))
                filetoload = Path & ir(53878)
            Case ir(11655)
                Path = GetSetting(KEY_REG, ir(11698), ir(49383), AppPath & ir(49419))
                filetoload = Path & ir(53878)
            Case ir(11674)
                Path = GetSetting(KEY_REG, ir(11698), ir(49435), AppPath & ir(49503))
                filetoload = Path & ir(53878)
        End Select

        filetoload = Path & ir(49518) & filenamex
        If System.IO.File.Exists(filetoload) = False Then
            data = ir(49516) & Path & ir(49525)
        End If

        If System.IO.File.Exists(filetoload) Then
            Using oReader As New StreamReader(filetoload, System.Text.Encoding.GetEncoding(ir(49552)))
                While oReader.EndOfStream() = False
                    riga = oReader.ReadLine()
                    ' Each line splits at the first separator: the text before it is the caption
                    ' and the number after it is the index. A line is kept only when its index
                    ' exceeds the highest so far. So A<sep>1, B<sep>3, C<sep>2 give v(1)=A and
                    ' v(3)=B, C is dropped and TeduX ends at 3.
                    x = InStr(riga, ir(50763))
                    testo1 = "" : incrementox = 0
                    If x > 0 Then
                        testo1 = Mid(riga, 1, x - 1)
                        incrementox = Val(Mid(riga, x + 1, 1000))
                    Else
                        testo1 = riga
                        incrementox = 0
                    End If
                    If incrementox <> 0 Then
                        If incrementox > TeduX Then
                            TeduX = CInt(incrementox)
                            ReDim Preserve v(TeduX)
                            v(TeduX) = testo1
                            testo1 = ""
                        End If
                    End If
                End While
            End Using
        End If
        On Error Resume Next
        path2 = CurDir()
        ChDir(path2)
        On Error GoTo 0

        Lv.Items.Clear()
        Lv.BackColor = Color.White
        IMG.Images.Clear()
        IMG.ImageSize = New Size(72, IMG.ImageSize.Height)
        IMG.ImageSize = New Size(IMG.ImageSize.Width, 72)

        If Directory.Exists(Path) = False Then LoadRetini = False : Exit Function
        File1 = Directory.GetFiles(Path & ir(49518), ir(50761))

        Dim TotRighe As Integer = UBound(File1)
        ' With exactly one match it returns False without loading anything. With no match the loop
        ' is skipped and the Return below also gives False.
        If TotRighe = 0 Then LoadRetini = False : Exit Function


        For i = 0 To UBound(File1)
            GoSub_GetDex(nomefileimmagine, TeduX, v, i)
            AddImg(File1(i), nomefileimmagine)
        Next
        Return UBound(File1) > 0
    End Function

    ''' <summary>
    ''' Val reads the leading number of File1(i)'s name, so 3.png gives 3 and caption v(3). A name
    ''' without a leading number, or one above nar, gives an empty caption. A gap in the array gives
    ''' Nothing, which AddImg treats as empty too.
    ''' </summary>
    Public Sub GoSub_GetDex(ByRef dex As String, ByVal nar As Integer, ByVal ar() As String, ByVal i As Integer)
        Dim quale As Double
        dex = ""
        quale = Val(System.IO.Path.GetFileName(File1(i)))
        If quale <> 0 And quale <= nar Then
            dex = ar(CInt(quale))
        End If
    End Sub

    Public Sub AddImg(ByRef File As String, ByRef Dex As String)
        Dim itm As ListViewItem
        Dim namefil As String

        If File Is Nothing Then Exit Sub

        If Image1.Image IsNot Nothing Then Image1.Image.Dispose()
        ' Copying into a new Bitmap lets the Using block release the file that Image.FromFile
        ' keeps open.
        Using fileImg As Image = Image.FromFile(File)
            Image1.Image = New Bitmap(fileImg)
        End Using
        namefil = System.IO.Path.GetFileName(File)

        IMG.Images.Add(namefil, New Bitmap(Image1.Image))
        Lv.LargeImageList = IMG
        Lv.SmallImageList = IMG

        ' Dex is ByRef, so an empty caption becomes the file name in the caller's variable too.
        If Len(Dex) = 0 Then Dex = namefil

        itm = Lv.Items.Add(Dex, namefil)
        itm.Tag = File
        itm.ToolTipText = namefil
    End Sub

    Public Sub AddImg(ByRef File As String, ByVal filepat As String, ByRef Dex As String)
        Dim itm As ListViewItem
        Dim namefil As String

        If File Is Nothing Then Exit Sub

        If Image1.Image IsNot Nothing Then Image1.Image.Dispose()
        Using fileImg As Image = Image.FromFile(File)
            Image1.Image = New Bitmap(fileImg)
        End Using
        namefil = System.IO.Path.GetFileName(File)

        IMG.Images.Add(namefil, New Bitmap(Image1.Image))
        Lv.LargeImageList = IMG
        If Len(Dex) = 0 Then Dex = namefil

        itm = Lv.Items.Add(Dex, namefil)
        ' The Tag and tooltip join the image path and filepat, and only LargeImageList is set in
        ' this overload.
        itm.Tag = File & ir(50843) & filepat
        itm.ToolTipText = namefil & ir(50862) & filepat
    End Sub

End Module
