Option Strict Off

Namespace ComClass

    ''' <summary>
    ''' 集計結果（得点・配点・到達率・評価・学級平均）。値の無い数値は -1。
    ''' </summary>
    Public Class JD_RESULT
        ''' <summary>得点の合計（欠席を除く）</summary>
        Public Property Tokuten As Integer = -1
        ''' <summary>配点の合計（得点のある単元の分）</summary>
        Public Property Haiten As Integer = -1
        ''' <summary>到達率 = 得点 ÷ 配点 × 100（切り捨て）</summary>
        Public Property TotatuRitu As Integer = -1
        ''' <summary>評価 "A" / "B" / "C"（到達率が A の率以上なら A、B の率以上なら B、それ以外 C）</summary>
        Public Property Hyoka As String = ""
        ''' <summary>すべて欠席なら 1</summary>
        Public Property Ketsu As Integer = 0
        ''' <summary>その観点が単元に設定されているか</summary>
        Public Property ExistKanten As Boolean = False
        ''' <summary>A の到達率（目標）</summary>
        Public Property TotatuA As Integer = -1
        ''' <summary>A になる得点（目標の得点）= 配点 × A の率 ÷ 100（切り上げ）</summary>
        Public Property TokutenA As Integer = -1
        ''' <summary>学級平均（得点）</summary>
        Public Property TokutenAvg As Decimal = -1
        ''' <summary>学級平均（得点、小数1桁）</summary>
        Public Property TokutenAvgEx As Decimal = -1
        ''' <summary>学級平均（到達率、小数1桁）</summary>
        Public Property TotatsuAvg As Decimal = -1

        ''' <summary>到達率（基準配点による。ここでは TotatuRitu と同じ）</summary>
        Public Property BaseTotatuRitu As Integer
            Get
                ' BaseTotatuRitu has no storage of its own; it reads TotatuRitu, so the value Calc
                ' writes appears under both names.
                Return TotatuRitu
            End Get
            Set(value As Integer)
                ' Writing here changes TotatuRitu directly, and the next Calc call overwrites it.
                TotatuRitu = value
            End Set
        End Property
        ''' <summary>到達率（小数1桁）</summary>
        Public Property BaseTotatuRituEx As Decimal = -1
        ''' <summary>A の到達率（基準配点による）</summary>
        Public Property BaseTotatuA As Integer
            Get
                ' BaseTotatuA shares TotatuA, which Calc resets to RitsuA on every call.
                Return TotatuA
            End Get
            Set(value As Integer)
                TotatuA = value
            End Set
        End Property
        ''' <summary>配点（計算練習など単元全体の配点）</summary>
        Public Property HaitenEx As Integer
            Get
                ' HaitenEx shares Haiten, so writing it changes the denominator the next Calc
                ' uses.
                Return Haiten
            End Get
            Set(value As Integer)
                Haiten = value
            End Set
        End Property
        ''' <summary>得点（計算練習など）</summary>
        Public Property TokutenEx As Integer
            Get
                ' TokutenEx shares Tokuten, the same value SetAverage filters and averages.
                Return Tokuten
            End Get
            Set(value As Integer)
                Tokuten = value
            End Set
        End Property
        ''' <summary>A になる得点（計算練習など）</summary>
        Public Property KijunAEx As Integer
            Get
                ' KijunAEx shares TokutenA.
                Return TokutenA
            End Get
            Set(value As Integer)
                TokutenA = value
            End Set
        End Property

        ''' <summary>
        ''' 得点と配点から到達率と評価を決める。
        ''' </summary>
        Friend Sub Calc(ByVal RitsuA As Integer, ByVal RitsuB As Integer)
            ' TotatuA is set before the branch, so it holds the A rate even when there is no
            ' usable score.
            TotatuA = RitsuA
            ' A positive Haiten avoids division by zero, and Tokuten -1 means no score; either
            ' case takes the Else branch.
            If Haiten > 0 AndAlso Tokuten >= 0 Then
                ' The 100D makes the arithmetic Decimal before flooring. Example: Tokuten 37,
                ' Haiten 45 gives 3700/45 = 82.22, which becomes 82.
                TotatuRitu = CInt(Math.Floor(Tokuten * 100D / Haiten))
                ' This truncates rather than rounds to one decimal. Example: 37000/45 = 822.2,
                ' floored to 822, divided by 10 gives 82.2.
                BaseTotatuRituEx = Math.Floor(Tokuten * 1000D / Haiten) / 10D
                ' Rounds up, so the target score always meets the rate. Example: Haiten 45, RitsuA
                ' 75 gives 33.75, which becomes 34.
                TokutenA = CInt(Math.Ceiling(Haiten * RitsuA / 100D))
                Hyoka = HyokaOf(TotatuRitu, RitsuA, RitsuB)
            Else
                ' Results are reset to -1 or empty so values from an earlier Calc do not remain.
                TotatuRitu = -1
                BaseTotatuRituEx = -1
                Hyoka = ""
                ' The target score is still computed when Haiten is known. If Haiten is 0 or less,
                ' TokutenA keeps its previous value.
                If Haiten > 0 Then TokutenA = CInt(Math.Ceiling(Haiten * RitsuA / 100D))
            End If
        End Sub

        ''' <summary>到達率から評価（A の率以上 A、B の率以上 B、それ以外 C、-1 は空）</summary>
        Friend Shared Function HyokaOf(ByVal Ritu As Decimal, ByVal RitsuA As Integer, ByVal RitsuB As Integer) As String
            ' Any negative rate, including the -1 marker, yields an empty grade.
            If Ritu < 0 Then Return ""
            ' A is tested first and both bounds are inclusive. Example with A 80 and B 50: 80
            ' gives A, 79 gives B, 49 gives C. If RitsuB exceeds RitsuA, B can never be returned.
            If Ritu >= RitsuA Then Return "A"
            If Ritu >= RitsuB Then Return "B"
            Return "C"
        End Function

        ''' <summary>学級平均を入れる（値のある児童の平均、小数1桁に四捨五入）</summary>
        Friend Sub SetAverage(ByVal lst As IEnumerable(Of JD_RESULT))
            ' Rows with no score or with Ketsu 1 are left out of the class average. ToList fixes
            ' the set once for both averages below.
            Dim t = lst.Where(Function(r) r.Tokuten >= 0 AndAlso r.Ketsu <> 1).ToList
            If t.Count > 0 Then
                ' The integer average is converted to Decimal and rounded half away from zero.
                ' Example: scores 10, 11 and 11 average 10.666, which becomes 10.7.
                TokutenAvgEx = Math.Round(CDec(t.Average(Function(r) r.Tokuten)), 1, MidpointRounding.AwayFromZero)
                TokutenAvg = TokutenAvgEx
            End If
            ' The rate average uses only rows that passed the score filter and also have a
            ' computed rate, such as rows that had a positive Haiten in Calc.
            Dim r2 = t.Where(Function(r) r.TotatuRitu >= 0).ToList
            ' Example: rates 82 and 75 give 78.5.
            If r2.Count > 0 Then TotatsuAvg = Math.Round(CDec(r2.Average(Function(r) r.TotatuRitu)), 1, MidpointRounding.AwayFromZero)
        End Sub
    End Class

    ''' <summary>
    ''' レーダーチャートの1観点（児童の到達率、A の率、学級平均の到達率）。
    ''' </summary>
    Public Class JD_CHART
        Public Property SubjectCd As Integer = 0
        Public Property KantenCd As Integer = 0
        Public Property KantenNm As String = ""
        Public Property KantenRkNm As String = ""
        ''' <summary>
        ''' These three rates use the same -1 no-value marker as JD_RESULT. TotatuAvg is Integer
        ''' here, while JD_RESULT.TotatsuAvg is a one-decimal Decimal, so copying it needs a
        ''' conversion.
        ''' </summary>
        Public Property TotatuRitu As Integer = -1
        Public Property TotatuA As Integer = -1
        Public Property TotatuAvg As Integer = -1
    End Class

    ''' <summary>
    ''' 年間推移の1観点（学期ごとの到達率）。
    ''' </summary>
    Public Class JD_SUII
        Public Property KantenCd As Integer = 0
        Public Property KantenNm As String = ""
        ''' <summary>
        ''' The list is created with each instance, so it is never Nothing and starts empty.
        ''' </summary>
        Public Property TotatuRitu As New List(Of Integer)
    End Class

End Namespace
