Imports Soliton3D

Module Program
    Sub Main(args As String())
        ' Val reads the leading number of each argument, so text without one gives 0. With no
        ' arguments, H is 0.5 and d is 1.0.
        Dim H As Double = If(args.Length > 0, Val(args(0)), 0.5)
        Dim d As Double = If(args.Length > 1, Val(args(1)), 1.0)
        Dim w As New Wave
        w.Soliton(H, d)
        Console.WriteLine("H = {0}, d = {1}: C = {2:F4}, L = {3:F4}, T = {4:F4}", H, d, w.C, w.L, w.T)
        Dim omega As Double = Math.PI / 6
        For Each time As Double In {0.0, 1.0}
            Console.WriteLine()
            Console.WriteLine("retZ at time {0} s, omega = pi/6 (x from -8 to 8, y from -4 to 4):", time)
            For y As Integer = -4 To 4
                For x As Integer = -8 To 8
                    ' GetZ returns nothing. The height goes into retZ, which must be read before
                    ' the next call overwrites it. The speed passed in is the C that Soliton set.
                    w.GetZ(w.C, H, d, x, y, omega, time)
                    Console.Write("{0,6:F3}", w.retZ)
                Next
                Console.WriteLine()
            Next
        Next
    End Sub
End Module
