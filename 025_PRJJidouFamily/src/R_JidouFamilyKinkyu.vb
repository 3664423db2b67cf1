''' <summary>
''' 緊急連絡先リスト
''' </summary>
Public Class R_JidouFamilyKinkyu
    Inherits R_JidouFamilyList

    Public Sub New()
        ' Each DataField must match a data column by name. The nine widths sum to 10.75 inches,
        ' which fits the landscape A4 width set by the base.
        MyBase.New("緊急連絡先リスト", {("番号", "Syuseki", 0.45!, "center"), ("氏名", "SeitoName", 1.5!, "left"), ("電話", "Tel", 1.2!, "left"),
                                      ("保護者", "Hogosya", 1.4!, "left"), ("関係", "Kankei", 0.6!, "center"), ("緊急連絡先1", "KinkyuTel1", 1.2!, "left"),
                                      ("緊急連絡先の名称", "KinkyuName", 2.0!, "left"), ("緊急連絡先2", "KinkyuTel2", 1.2!, "left"), ("FAX", "Fax", 1.2!, "left")})
    End Sub

End Class
