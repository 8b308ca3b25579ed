Public Class Wave
    Public K, L, C, Delta As Double
    Public d, H As Double
    Public T As Double
    Public ep As Double
    Public time As Double
    Public retZ As Double
    Public x As Double
    Public retPos As Drawing.Point
    Public pt As Drawing.Point
    Public Vector As Drawing.Point
    Public Cpt As Drawing.Point
    Public Ipos As Drawing.Point
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Only C, L and T are set; the fields d and H stay unchanged. With g in m/s², H and d are
    ''' in metres.
    ''' </summary>
    Public Sub Soliton(ByVal H As Double, ByVal d As Double)

        '*********************************************************
        '  第一理論オイレル法,3次の係数(5εd^2)
        '  きまった水深とその時の振幅（H/d≦0.5程度)から、
        '  伝播速度、波長を求める方法の例（無次元化）
        '  ○第１理論オイレル法による孤立波
        '  　・無次元パラメータ→ε，Ｕ（無次元、3次まで）
        '     x方向にχ・Cd*t，y方向にηの移動座標XYを設定し、(1)
        '　　時間の無次元化 t=(d/ｇ)^1/2 * τ (2)
        '　　流速がx方向にC *であり、y方向に流速が0だから（ルールとして無次元化時の速度と水面波の速度が一致）
        '　　　　η=Ｕd*η* (3)　χ=d*ξ* (4)　(*は無次元を意味)
        '　　C=(gd)^1/2 * C*（C*は無次元）　(5)
        '  ・運動方程式
        '　　水の密度＝1として v=u X 　w=v Y　u Y-v X =ω (6)
        '    オーダー(εd)^2を捨て、ε=H/dと定義し、
        '    (Hを(εとしないのは水深がdでない場合船底が水に付く恐れあり)
        '    2*ω=Z i XX (YY-XX) となる (Zは複素数)
        '    YY-XX=h=εZ+(1/3-t^2/2)ε^2Z i XX+
        '             -1/5ε^3(3/4-?/3(ξ-C τ)(ξ+Ｃτ)Z
        '    オーダー(εd)^2を捨てY=η* 、X=ξ* (ここから*は省略）
        '   (注意)
        '   ・時間の変化に対しての、速度ベクトルuは変化せず
        '     時間tの影響はy方向だけに現れる　つまり加速度がない
        '　　○　想定している状態
        '     広い水面で静止した状態であり、風も当たらず舟の引き波もない
        '     この状態は水槽などに適用できない
        '　　○　想定している空間
        '       両端が無限大の２次元（無限大の可能な空間）
        '     　L空間＝λ空間
        '       3次元の場合１次元の場合を参考にしてH、W値を決める
        '

        Dim ε, g As Double

        'ε=H/d

        ε = H / d

        ' For ε = 0.5 this gives 1 + 0.25 - 0.0375 = 1.2125, before it is scaled by √(g·d).
        C = (1.0 + 1.0 / 2 * ε - 3.0 / 20 * ε * ε)
        g = 9.81
        C = C * Math.Sqrt(g * d)
        L = 3.8 * d * Math.Sqrt(3 * d / H)
        T = L / Math.Sqrt(g * d)


    End Sub

    Public Sub GetZ(ByVal C As Double, ByVal H As Double, ByVal d As Double, ByVal x As Integer, ByVal y As Integer, ByVal omega As Double, ByVal time As Double)
        Dim e, sech, sech2 As Double
        Dim ε, χ As Double
        ε = H / d
        χ = x * Math.Cos(omega) + y * Math.Sin(omega)
        ' VB "/" always divides as Double, so 5 / 8 is 0.625. The crest sits where χ + C*time
        ' = 0 and moves toward negative χ as time grows.
        e = Math.Sqrt(3 * H / (4 * d * d * d)) * (1 - 5 / 8 * ε) * (χ + C * time)

        ' Above about 710, Cosh returns infinity, so sech and retZ become 0 and distant points
        ' stay finite.
        sech = 1 / Math.Cosh(e)
        sech2 = sech * sech
        ' At the crest sech2 = 1, so retZ = H. The result is left in retZ.
        retZ = sech2 * (1 - 3 / 4 * ε * (1 - sech2)) * H

    End Sub

End Class
