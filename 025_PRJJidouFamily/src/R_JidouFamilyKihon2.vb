''' <summary>
''' 基本情報リスト（2 枚目：郵便番号・住所・メモ）
''' </summary>
Public Class R_JidouFamilyKihon2
    Inherits R_JidouFamilyList

    Public Sub New()
        ' The widths sum to 10.75 inches, which fits the landscape page set by the base.
        MyBase.New("基本情報リスト", {("番号", "Syuseki", 0.45!, "center"), ("氏名", "SeitoName", 1.5!, "left"), ("郵便番号", "Post", 0.9!, "center"),
                                    ("住所", "Addr", 4.4!, "left"), ("メモ", "Memo", 3.5!, "left")})
    End Sub

End Class
