/*
 * Checks the value rules of the input controls. The postal box has a fixed pattern and starts its
 * lookup only on a full code; the number box clamps to its range, applies a sign rule and formats
 * its text; the date box clamps to a minimum date and clears on empty text. Each test sets Value
 * or Text and reads both back.
 */
using System;
using GrapeCity.Win.Input;
using GrapeCity.Win.Input.Interop;
using Xunit;

namespace CsTests
{
    /// <summary>033 Postal / CZipCode and the input-box rules the screens rest on (GrapeCity.Win stand-in).</summary>
    public class InputTests
    {
        [Fact]
        public void Postal_FullCodeReachesCZipCodeAndLicenceRefusal()
        {
            using (var postal = new Postal())
            {
                postal.CreateControl();
                Assert.Equal(@"\D{3}-\D{4}", postal.Format.Pattern);
                postal.Value = "100";                       // partial code: no lookup
                Assert.False(postal.ValueIsFull);
                // A full seven-digit code starts the address lookup, which throws the licence
                // message. Even so, the value counts as full, the text shows the formatted code,
                // and the kanji address stays empty.
                var ex = Assert.Throws<Exception>(() => postal.Value = "1000001");
                Assert.Equal("ライセンスの認証が不正です。", ex.Message);
                Assert.True(postal.ValueIsFull);
                Assert.Equal("100-0001", postal.Text);
                Assert.Equal("", postal.AddressKanji);
            }
        }

        [Fact]
        public void Number_ClampsToRangeAndSignAndFormats()
        {
            using (var n = new Number())
            {
                n.DisplayFormat = new NumberDisplayFormat("#,##0", "", "点", "-", "", "", "");
                n.MinValue = 1;
                n.MaxValue = 2000;
                // 5000 is above MaxValue, so it clamps to 2000. The text then takes the "#,##0"
                // pattern and the "点" suffix, giving "2,000点".
                n.Value = 5000m;
                Assert.Equal(2000m, n.Value);
                Assert.Equal("2,000点", n.Text);
                // 0 is below MinValue 1 and clamps up to 1.
                n.Value = 0m;
                Assert.Equal(1m, n.Value);
                // A null value is kept as null, not clamped, and shows as empty text.
                n.Value = null;
                Assert.Null(n.Value);
                Assert.Equal("", n.Text);
                n.MinValue = -10;
                n.ValueSign = ValueSign.Plus;
                // With MinValue at -10, -7 is within range, so the minus is dropped by
                // ValueSign.Plus and not by the range check; the value becomes 7.
                n.Text = "-7";
                Assert.Equal(7m, n.Value);
            }
        }

        [Fact]
        public void Date_KeepsRangeAndDisplayFormat()
        {
            using (var d = new Date())
            {
                d.DisplayFormat = new DateDisplayFormat("yyyy/MM/dd", "", "");
                d.MinDate = new DateTimeEx(new DateTime(1989, 1, 8));
                // A date before MinDate clamps up to MinDate.
                d.Value = new DateTime(1980, 5, 5);
                Assert.Equal(new DateTime(1989, 1, 8), (DateTime)d.Value);
                d.Text = "2016/12/20";
                Assert.Equal("20161220", d.Value.ToString("yyyyMMdd"));
                // Empty text clears Value to null.
                d.Text = "";
                Assert.Null(d.Value);
            }
        }
    }
}
