namespace PRJ_Tel
{
    /// <summary>
    /// 電話連絡網(自宅と緊急連絡先1の両方)。R_Tel と同じ並びで、枠の電話番号を2行にする。
    /// </summary>
    public class R_2Tel : R_Tel
    {
        public R_2Tel() : base(2)
        {
        }
    }
}
