Imports System.Reflection
Imports System.Windows.Forms
Imports ZalraRa

' 012_ZalraRa: contour lines of scattered points (Delaunay) and curve smoothing (Spiline).
Module ZalraRaExample

    Sub Run()
        Dim d As New Delaunay, s As New Spiline
        Dim m(60) As Delaunay.CoordXYZ, r As New Random(1)
        For i = 1 To 60
            m(i).x = r.NextDouble() * 10 - 5 : m(i).y = r.NextDouble() * 10 - 5
            m(i).z = Math.Sqrt(m(i).x ^ 2 + m(i).y ^ 2)
        Next
        Dim tr() As Delaunay.Triangolo, bez() As Delaunay.Bezier, xye(0) As Delaunay.CoordXYZ

        ' Triangoli refuses a wrong pass with a message box; the timer closes it so the example runs unattended.
        Dim t As New Timer With {.Interval = 500}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                   Console.WriteLine("  message box shown: " & f.Text) : f.Close() : t.Stop()
                               Next
                           End Sub
        t.Start()
        d.Triangoli(Nothing, m, 1, 4, 1, tr, bez, xye, Delaunay.TipoInterpolazioneCurve.No_Interpolation, 0, "wrong")
        Console.WriteLine("ZalraRa: Triangoli with a wrong pass -> curves: " & If(bez Is Nothing, "none (refused)", CStr(bez.Length)))

        ' The steps Triangoli runs after its check, on a cone z = sqrt(x^2 + y^2):
        ' RandomSamples (Delaunay triangles), DrawRil (private: triangles as coordinates), Interseziona (contours).
        Dim v() As Delaunay.TRIANGLE, ntri As Integer
        d.RandomSamples(v, ntri, m)
        Dim a As Object() = {v, ntri, m, tr}
        GetType(Delaunay).GetMethod("DrawRil", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d, a)
        tr = a(3)
        Console.WriteLine("ZalraRa: " & ntri & " triangles from 60 points")
        d.Interseziona(Nothing, 0, 1, 10, 1, 4, tr, bez, Delaunay.TipoInterpolazioneCurve.Bezier, 1)
        For Each b In bez
            Console.WriteLine("  level " & b.q & ": " & b.p.Length & " points, " & If(b.p(0).Equals(b.p(UBound(b.p))), "closed", "open") &
                              ", first (" & b.p(0).x.ToString("0.00") & ", " & b.p(0).y.ToString("0.00") & ")")
        Next

        ' Section along y = 0 through the same triangles, then the profile (distance, z).
        d.Sezioni(-5, 0, 5, 0)
        Dim pu() As Delaunay.xyz = GetType(Delaunay).GetField("Punti", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)
        Dim sez() As Delaunay.Xy, np As Short = UBound(pu)
        d.Dist(-5, 0, np, pu, sez)
        Console.WriteLine("ZalraRa: section y = 0 -> " & String.Join(" ", sez.Skip(1).Select(Function(q) "(" & q.x.ToString("0.0") & ";" & q.y.ToString("0.0") & ")")))

        ' Spiline: natural cubic spline through four points.
        Dim pi(3) As Delaunay.POINTAPIX, pc(6) As Delaunay.POINTAPIX
        For i = 0 To 3 : pi(i).x = i : pi(i).y = i Mod 2 : Next
        s.C_Spline(pi, pc)
        Console.WriteLine("ZalraRa: C_Spline -> " & String.Join(" ", pc.Select(Function(q) "(" & q.x.ToString("0.00") & ";" & q.y.ToString("0.00") & ")")))
    End Sub

End Module
