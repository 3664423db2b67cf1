/*
 * Holds paired constant strings for rewriting guidance memo sentence endings from polite to plain
 * form, and for swapping the Japanese comma for an ASCII comma; each BEFORE constant pairs with
 * the AFTER constant of the same number.
 */
namespace PRJ_Sido
{
  /// <summary>
  /// 指導メモの文字列を変換クラス
  /// </summary>
  public class EndWordChangedConst
  {

    //「できました。」から「できた。」へ変換
    public const string BEFORE_CHANGED_1 = "できました。";
    public const string BEFORE_CHANGED_2 = "なりました。";
    public const string BEFORE_CHANGED_3 = "ありました。";
    public const string BEFORE_CHANGED_4 = "います。";
    public const string BEFORE_CHANGED_5 = "でした。";
    public const string BEFORE_CHANGED_6 = "しました。";
    public const string BEFORE_CHANGED_7 = "取り組みました。";
    public const string BEFORE_CHANGED_8 = "です。";

    /// <summary>
    /// Matched by number to the BEFORE list, so 「でした。」 (5) becomes 「だった。」 and 「です。」 (8) becomes
    /// 「である。」.
    /// </summary>
    public const string AFTER_CHANGED_1 = "できた。";
    public const string AFTER_CHANGED_2 = "なった。";
    public const string AFTER_CHANGED_3 = "あった。";
    public const string AFTER_CHANGED_4 = "いる。";
    public const string AFTER_CHANGED_5 = "だった。";
    public const string AFTER_CHANGED_6 = "した。";
    public const string AFTER_CHANGED_7 = "取り組んだ。";
    public const string AFTER_CHANGED_8 = "である。";

    //「、」から「,」へ変換
    public const string TUCHI_BEFORE_CHANGED_1 = "、";
    public const string TUCHI_AFTER_CHANGED_1 = ",";
  }
}
