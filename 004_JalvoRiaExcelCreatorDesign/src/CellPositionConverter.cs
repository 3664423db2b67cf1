/*
 * Lets a property grid show a CellPosition as its address text, accept typed text, and expand the
 * value into its sub-properties. ConvertFrom upper-cases and trims the text, splits it at the
 * first colon, and parses each side with GetPosition into a zero-based column and row. GetPosition
 * returns (-1,-1) when the text does not parse. An unreadable start falls through to the base
 * converter, while an unreadable end leaves a single start cell. GetProperties wraps each property
 * descriptor in PropertyDisplayPropertyDescriptor.
 */
using System;
using System.ComponentModel;
using System.Globalization;
using System.Drawing;

namespace JalvoRia.ExcelCreator.Design
{
    public class CellPositionConverter : ExpandableObjectConverter
    {
        public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType)
        {
            if (destinationType == typeof(CellPosition))
            {
                return true;
            }
            return base.CanConvertTo(context, destinationType);
        }

        public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType)
        {
            if (destinationType == typeof(string) && value is CellPosition)
            {
                CellPosition p = (CellPosition)value;
                return p.ToString();
            }
            return base.ConvertTo(context, culture, value, destinationType);
        }

        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
        {
            if (sourceType == typeof(string))
            {
                return true;
            }
            return base.CanConvertFrom(context, sourceType);
        }

        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            if (value is string)
            {
                // Upper-casing lets b3 parse the same way as B3.
                string text = ((string)value).ToUpper().Trim();
                string startText = text;
                string endText = "";
                int colon = text.IndexOf(":");
                if (colon >= 0)
                {
                    startText = text.Substring(0, colon);
                    endText = text.Substring(colon + 1, text.Length - colon - 1);
                }
                Point start = GetPosition(startText);
                if (start.X >= 0 && start.Y >= 0)
                {
                    CellPosition cp = new CellPosition();
                    // The start is copied into the end first, so single-cell text yields a
                    // position whose end equals its start, and RangeCell is false.
                    cp.StartRowIndex = cp.EndRowIndex = start.Y;
                    cp.StartColumnIndex = cp.EndColumnIndex = start.X;
                    if (endText.Length > 0)
                    {
                        start = GetPosition(endText);
                        // An unreadable end part is ignored rather than rejected; for example,
                        // B3:?? yields just B3.
                        if (start.X >= 0 && start.Y >= 0)
                        {
                            cp.EndRowIndex = start.Y;
                            cp.EndColumnIndex = start.X;
                        }
                    }
                    return cp;
                }
            }
            // Reached for non-string input or an unreadable start, where the base converter
            // decides the outcome.
            return base.ConvertFrom(context, culture, value);
        }

        /// <summary>
        /// テキストからポイント構造体を得ます。
        /// </summary>
        /// <param name="text">テキスト</param>
        /// <returns>ポイント構造体</returns>
        private Point GetPosition(string text)
        {
            // (-1,-1) marks failure, and callers test both coordinates for being non-negative.
            Point pos = new Point(-1, -1);
            // A three-digit base-26 window, seeded with 0, 24, 25 so that short names land on the
            // same offset scheme CellPosition.ToString uses. Each letter read shifts the window
            // left.
            int[] abc = { 0, 'Y' - 'A', 'Z' - 'A' };
            int i;
            // Reads at most three leading letters and stops at the first non-letter, leaving i as
            // the letter count.
            for (i = 0; i < 3; i++)
            {
                if (i >= text.Length)
                {
                    break;
                }
                if (text[i] < 'A' || text[i] > 'Z')
                {
                    break;
                }
                abc[0] = abc[1];
                abc[1] = abc[2];
                abc[2] = text[i] - 'A';
            }
            if (i > 0)
            {
                // Inverts the ToString mapping. For B3 the window is 24,25,1, giving
                // (16224+650+1+1+702) mod 17576 = 2, which is column index 1. For AA the window is
                // 25,0,0, giving 27, which is index 26.
                int colIndex = (abc[0] * 26 * 26 + abc[1] * 26 + abc[2] + 1 + 702) % (26 * 26 * 26);
                {
                    int r;
                    // The text after the letters must parse as an integer. Text with no digits
                    // fails here, and a row of 0 yields Y -1, which the caller rejects.
                    if (int.TryParse(text.Substring(i), out r) == true)
                    {
                        pos.X = colIndex - 1;
                        pos.Y = r - 1;
                    }
                }
            }
            return pos;
        }

        public override PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, object value, Attribute[] attributes)
        {
            // Reads the value's properties while bypassing any custom type descriptor, then wraps
            // each one for display.
            PropertyDescriptorCollection pdc = TypeDescriptor.GetProperties(value, attributes, true);
            PropertyDescriptorCollection collection = new PropertyDescriptorCollection(new PropertyDescriptor[0]);
            foreach (PropertyDescriptor p in pdc)
            {
                collection.Add(new PropertyDisplayPropertyDescriptor(p));
            }
            return collection;
        }
    }
}
