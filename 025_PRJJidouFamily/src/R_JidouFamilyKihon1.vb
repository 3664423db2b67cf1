''' <summary>
''' 基本情報リスト（1 枚目：氏名・性別・生年月日・電話・保護者・緊急連絡先）
''' </summary>
Public Class R_JidouFamilyKihon1
    Inherits R_JidouFamilyList

    Public Sub New()
        ' Each tuple is heading, DataField, width in inches and alignment. The fields must match
        ' the data columns by name, and the widths sum to 10.4.
        MyBase.New("基本情報リスト", {("番号", "Syuseki", 0.45!, "center"), ("氏名", "SeitoName", 1.5!, "left"), ("ふりがな", "SetioNameF", 1.7!, "left"),
                                    ("性別", "Sex", 0.45!, "center"), ("生年月日", "Birthday", 1.4!, "center"), ("電話", "Tel", 1.4!, "left"),
                                    ("保護者", "Hogosya", 1.5!, "left"), ("関係", "Kankei", 0.6!, "center"), ("緊急連絡先", "KinkyuTel", 1.4!, "left")})
    End Sub

End Class
