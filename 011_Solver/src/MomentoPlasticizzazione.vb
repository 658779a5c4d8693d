Option Explicit On

Imports System.Math

Public Class MomentoPlasticizzazione

    Public PI As Double = 3.1415926535897931

    ''' <summary>
    ''' Builds the N-M curve of a steel tube by moving the neutral axis depth from 0 to De, then
    ''' interpolates M_y at axial force n. retval is only ever set to 1 here, so the caller must
    ''' clear it first.
    ''' </summary>
    Public Sub modmpl_MomentoPlasticizzazione_Tubolare(ByVal D As Single, ByVal De As Single, ByVal di As Single, ByVal Fy As Single,
                                                       ByVal fcd As Single, ByVal n As Single, ByRef M_y As Single,
                                                       ByRef Nd() As Single, ByRef Md() As Single, ByVal ccls As Single, ByRef retval As Short)
        '--------------------------------------------------------------------------------------------------------------------------'
        'Calcola il momento di plasticizzazione e il grafico N-M che caratterizzano una sezione circolare cava di case palo.-	
        '--------------------------------------------------------------------------------------------------------------------------'
        '	
        'De		    'Diametro esterno palo			[m]			
        'di		    'Diametro interno palo			[m]			
        'Fy		    'Resistenza snervamento acciaio [kN/m^2]
        'nassi	    'Numero assi. Di defoult ca 20
        'dCd		    'Limite spessore del copriferro
        '----------------------------------------------	
        'Uscite----------------------------------------- 
        'mpl_y      'Momento di plasticizzazione
        'nass	    'Numero assisse Bernuolli per conc a taglio
        'Nd() ,Md() - ST sforzo normale e prevalente momento di plasticizzazione e spostamento asse neutro.
        ' ----------------------------------------------------------------------------------------------------------'

        Dim Array As Single()
        Dim Aca_y As Single
        Dim Ac_y As Single
        Dim Aaca_y As Single
        Dim i As Single
        Dim dx As Single
        Dim nass As Short
        Dim indice As Short
        Dim Nu As Single, Mu As Single
        Dim Aac As Single
        Dim retInterp As Short

        If De = 0 Then
            retval = 1
            Exit Sub
        End If

        ' Returns without touching retval, M_y, Nd or Md.
        If Fy = 0 Then
            Exit Sub
        End If

        ' Net ring area; De=0.6, di=0.5 give about 0.0864 m^2.
        Aca_y = PI * De * De / 4 - PI * di * di / 4

        If nass <> 0 Then
            dx = De / nass
        Else
            dx = De / 20
        End If
        indice = 0
        Do While i < De
            ' Points run from 0 (pure tension) to De (full compression); De caps the last step.
            i = Min(indice * dx, De)
            Call modmpl_AreaTubolare(De, di, i, Aaca_y)
            ' Ring area outside the compressed part, that is the tension side.
            Ac_y = Aca_y - Aaca_y
            indice = indice + 1
            Nu = Fy * Aaca_y
            Mu = Fy * Ac_y
            ' ccls = 0 adds the concrete core, whose section uses D rather than De.
            If ccls = 0 Then
                Call modmpl_AreaSettoreCircolare(D, i, Aac)
                Aac = Aac - Aaca_y
                Nu = Nu + fcd * Aac
            End If

            ' Index 0 stays unused; points run from 1 to indice, as modmpl_InterpolaM expects.
            ReDim Preserve Nd(indice)
            ReDim Preserve Md(indice)

            Nd(indice) = Nu - Mu
            'Prevalente
            Md(indice) = Nu * (De / 2 - i / 2) + Mu * ((De - i) / 2 - (De / 2 - i))
        Loop

        Call modmpl_InterpolaM(Nd, Md, n, M_y, retInterp)

        ' M_y is 0 when n falls outside the curve.
        If retInterp > 0 Then M_y = 0
    End Sub


    ''' <summary>
    ''' Same scan for a solid reinforced section. Bars are indexed 1 to UBound(xb); xb only supplies
    ''' the count, and yb and db must share that bound or retval becomes 1.
    ''' </summary>
    Public Sub modmpl_MomentoPlasticizzazione_SezioneCircolareCA(ByVal D As Single, fcd As Single, ByRef xb() As Single, ByRef yb() As Single,
                                                      ByRef db() As Single, fyd As Single, n As Single, ByRef M_y As Single, ByRef Nd() As Single, ByRef Md() As Single, ByRef retval As Short)


        '-----------------------------------------------------------------------------------------------------------------------'
        'Calcola il momento di plasticizzazione e il grafico N-M che caratterizzano una sezione circolare piena di case palo.-	
        '-----------------------------------------------------------------------------------------------------------------------'
        '
        'xb()          'Vettore gerarchico delle posizione dei baricentri delle armature
        'yb()          'Vettore gerarchico delle altezze dei baricentri delle armature
        'db()          'Vettore gerarchico dei diametri delle barre dell'armatura tesa.
        'D 	           'Diametro circonf. 
        'fc	           'Resistenza cls													[kN/m^2]
        'fyk	        'Resistenza caratteristica acciaio								[kN/m^2]
        'nc            'Espoente freq.Cls				Diagramma 
        'dmax 	        'Diam massimo infer tra i diam. delle barre dell'ar.tesa			[m]
        'yst, ysc	    'Altezza baricentro armature tese e compresse					[m]	
        'nassi         'Num.assisse Bernuolli per conc a taglio
        'dCd           'Limite spessore del copriferro
        'fym 	        'Res caratt.media acc.*1.2										[kN/m^2]
        '----------------------------------------------	
        'Uscite----------------------------------------- 
        'mpl_y         'Momento di plasticizzazione
        'nass          'Numero assisse Bernuolli per conc a taglio
        'Nd() ,Md()    'Sforzo normale e prevalenet momento di plasticizzazione e spostamento asse neutro.
        '-----------------------------------------------------------------------------------------------------------------------'
        Dim nTravi As Single
        Dim Nu As Single, Mu As Single, MuT As Single, MuC As Single
        Dim Abar As Single, Acls As Single
        Dim indice As Integer, i As Single
        Dim d_sxc As Single
        Dim nass As Short, dx As Single
        Dim Acca As Single, Aac As Single
        Dim iT As Short
        Dim yx As Single
        Dim Aca_y As Single
        Dim yds As Single, yd As Single
        Dim A_xnc As Single, Ac_y As Single, ydd As Single, Aaca_y As Single
        Dim MuA As Single
        Dim retInterp As Short

        nTravi = UBound(xb)

        If D = 0 Then
            retval = 1
            Exit Sub
        End If

        If fcd = 0 Then
            retval = 1
            Exit Sub
        End If

        If fyd = 0 Then
            retval = 1
            Exit Sub
        End If

        If nTravi <> UBound(yb) Or nTravi <> UBound(db) Then
            retval = 1
            Exit Sub
        End If

        If nass <> 0 Then
            dx = D / nass
        Else
            dx = D / 20
        End If
        indice = 0
        Do While i < D

            ' Points run from 0 (pure tension) to D (full compression); D caps the last step.
            i = Min(indice * dx, D)
            indice += 1
            Call modmpl_AreaSettoreCircolare(D, i, Acca)

            'Determinazione della capacità rotazionale dell'arco superiore della sx acciaio.
            MuT = 0
            MuC = 0
            Nu = fcd * Acca
            For iT = 1 To nTravi
                ' A bar above the neutral axis, with heights measured from the centre, counts as
                ' compressed; bars on or below it count as tension.
                If yb(iT) > D / 2 - i Then
                    MuC = MuC + PI * db(iT) ^ 2 / 4 * fyd
                Else
                    MuT = MuT + PI * db(iT) ^ 2 / 4 * fyd
                End If
            Next
            ReDim Preserve Nd(indice)
            ReDim Preserve Md(indice)
            Nd(indice) = Nu + MuC - MuT
            Md(indice) = Nu * (D / 2 - i / 2)
            For iT = 1 To nTravi
                ' Every bar adds its yield force times |yb|, whichever side it lies on.
                Md(indice) = Md(indice) + Abs(yb(iT)) * PI * db(iT) ^ 2 / 4 * fyd
            Next
        Loop

        Call modmpl_InterpolaM(Nd, Md, n, M_y, retInterp)
        If retInterp > 0 Then M_y = 0

    End Sub

    ''' <summary>
    ''' Area of the circular sector spanned by the chord at depth xc: D=1, xc=0.5 gives PI/8, half
    ''' the circle.
    ''' </summary>
    Private Sub modmpl_AreaSettoreCircolare(ByVal D As Single, ByVal xc As Single, ByRef A_xc As Single)
        On Error Resume Next
        Dim f As Single
        Dim xcs As Single, q As Single, t As Single
        ' With xc or D zero, A_xc is left untouched, so the caller's previous value stands.
        If xc = 0 Then
            Exit Sub
        End If
        If D = 0 Then
            Exit Sub
        End If

        xcs = (D / 2 - xc)
        f = 0
        If (D / 2) ^ 2 - (xcs) ^ 2 > 0 Then f = ((D / 2) ^ 2 - (xcs) ^ 2) ^ 0.5
        q = Atan2(xcs, f)
        f = -((D / 2) ^ 2 - (xcs) ^ 2) ^ 0.5
        t = Atan2(xcs, f)

        If xc < D / 2 Then
            A_xc = D * D / 8 * (t - q)
        Else
            A_xc = D * D / 8 * (2 * PI - (Abs(t) - Abs(q)))
        End If

    End Sub

    ''' <summary>
    ''' Linear interpolation between the first pair with Nd(i) &lt;= n &lt; Nd(i+1). When no pair
    ''' exists, m is left unchanged and retval stays 1. Example: Nd 100 and 300 with Md 50 and 90,
    ''' n=200 gives m=70.
    ''' </summary>
    Public Sub modmpl_InterpolaM(ByRef Nd() As Single, ByRef Md() As Single, ByVal n As Single, ByRef m As Single, ByRef retval As Short)
        Dim n2 As Single, m2 As Single, n1 As Single, m1 As Single, i As Short

        n1 = 0 : n2 = 0 : m1 = 0 : m2 = 0

        i = UBound(Nd)

        retval = 1
        For i = 1 To UBound(Nd) - 1
            If Nd(i) <= n And Nd(i + 1) > n Then
                n1 = Nd(i)
                n2 = Nd(i + 1)
                m1 = Md(i)
                m2 = Md(i + 1)
                retval = 0
                Exit For
            End If
        Next

        If retval = 0 Then
            If n2 - n1 <> 0 Then
                m = m1 + (m2 - m1) / (n2 - n1) * (n - n1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Ring area cut off at depth xc; the inner circle uses the same angle as the outer one. xc=0
    ''' gives 0 and xc=De gives the full ring. xc must stay within 0..De, or the square root has no
    ''' real value.
    ''' </summary>
    Sub modmpl_AreaTubolare(ByVal De As Single, ByVal di As Single, ByVal xc As Single, ByRef Axc As Single)

        Dim a As Single, b As Single, Q As Single, T As Single,
            kpc As Single, r As Single, Rd As Single

        b = De / 2 - xc
        a = ((De / 2) ^ 2 - (De / 2 - xc) ^ 2) ^ 0.5
        Q = Atan2(b, a)
        a = -((De / 2) ^ 2 - (De / 2 - xc) ^ 2) ^ 0.5
        T = Atan2(b, a)

        If xc < De / 2 Then
            kpc = De * De / 8 * (T - Q)
            r = di * di / 8 * (T - Q)
        Else
            kpc = De * De / 8 * (2 * PI - (Abs(T) - Abs(Q)))
            r = di * di / 8 * (2 * PI - (Abs(T) - Abs(Q)))
        End If

        Axc = kpc - r

    End Sub

    ''' <summary>
    ''' Quadrant-aware arctangent in (-PI, PI]; (0,0) returns 0. It reads the class field PI, so
    ''' changing that field changes the angles.
    ''' </summary>
    Private Function Atan2(ByRef Y As Single, ByRef x As Single) As Single

        Dim ATAN2_PI2 As Double
        ATAN2_PI2 = PI / 2

        If (x = 0) Then
            If (Y > 0) Then
                Atan2 = (ATAN2_PI2)
            ElseIf (Y < 0) Then
                Atan2 = (-ATAN2_PI2)
            Else
                Atan2 = 0
            End If
        ElseIf (Y = 0) Then
            If (x < 0) Then
                Atan2 = (PI)
            Else
                Atan2 = 0
            End If
        ElseIf (x < 0) Then
            If (Y > 0) Then
                Atan2 = (Math.Atan(Y / x) + PI)
            Else
                Atan2 = (Math.Atan(Y / x) - PI)
            End If
        Else
            Atan2 = (Math.Atan(Y / x))
        End If

    End Function

End Class
