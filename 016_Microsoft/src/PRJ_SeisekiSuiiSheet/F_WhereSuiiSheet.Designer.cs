namespace PRJ_SeisekiSuiiSheet
{
    public partial class F_WhereSuiiSheet
    {
        private void InitializeComponent()
        {
            this.SuspendLayout();
            //
            //pnlJido
            //
            this.pnlJido.Location = new System.Drawing.Point(4, 48);
            this.pnlJido.Size = new System.Drawing.Size(437, 149);
            //
            //F_WhereSuiiSheet
            //
            this.ClientSize = new System.Drawing.Size(445, 265);
            this.Name = "F_WhereSuiiSheet";
            this.TitleString = "個人成績推移シート";
            this.ResumeLayout(false);
        }
    }
}
