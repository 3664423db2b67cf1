/*
 * Exposes drawing controls of the R_SeisekiSuiiSheet section report (ActiveReports Shape, Label
 * and Line objects) as private properties, each reading and writing the field of the same name
 * with a leading underscore. Every property is a plain pass-through with no checks or side
 * effects, so a read returns exactly the object last stored in its field. Names carry a numeric
 * prefix 1 to 4 and a suffix after the underscore. Prefixes 1 to 3 share the suffixes 3, 7, 11,
 * 15, 19 and 23, while prefix 4 adds shapes and labels at other suffixes. Being private, the
 * properties are reachable only from code inside R_SeisekiSuiiSheet.
 */
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;
using System.Drawing.Printing;


namespace PRJ_SeisekiSuiiSheet
{
	public partial class R_SeisekiSuiiSheet : GrapeCity.ActiveReports.SectionReport 
	{

        //2004/07/13 グラフ印字場所

        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_10
        {
            // The getter hands back the field as is. Nothing is created lazily, so a read before
            // any assignment yields the field's default value rather than a new control.
            get { return _shpGraph4_10; }
            // The setter stores whatever is passed, null included, with no type or range check. It
            // only swaps the reference in the field, so a section that already holds the previous
            // object keeps it.
            set { _shpGraph4_10 = value; }
        }

        /// <summary>
        /// Prefix 4 shapes use suffixes 10, 12, 13, 14, 16, 17, 18, 20, 21 and 22. Suffixes 11, 15
        /// and 19 are skipped, and at those suffixes prefixes 1 to 3 have Line controls.
        /// Declaration order (10, 14, 12, 13, ...) does not follow the numbers and has no effect on
        /// behaviour.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_14
        {
            get { return _shpGraph4_14; }
            set { _shpGraph4_14 = value; }
        }

        /// <summary>
        /// Prefix 4 Tokuten labels pair by suffix with the prefix 4 shapes at 12, 13, 14, 16, 17,
        /// 18, 20, 21 and 22. Shape 4_10 has no label with the same suffix, and label 4_23,
        /// declared much further down, has no shape.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_12
        {
            get { return _lblTokuten4_12; }
            set { _lblTokuten4_12 = value; }
        }

        /// <summary>
        /// Like every property here, the name must match its backing field apart from the leading
        /// underscore. Renaming one side alone stops the class from compiling.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_12
        {
            get { return _shpGraph4_12; }
            set { _shpGraph4_12 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_13
        {
            get { return _shpGraph4_13; }
            set { _shpGraph4_13 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_13
        {
            get { return _lblTokuten4_13; }
            set { _lblTokuten4_13 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_14
        {
            get { return _lblTokuten4_14; }
            set { _lblTokuten4_14 = value; }
        }

        /// <summary>
        /// Shapes 4_16, 4_17 and 4_18 and their labels form one run of three consecutive suffixes.
        /// The runs 12 to 14 and 20 to 22 follow the same pattern, each separated by a skipped
        /// suffix.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_18
        {
            get { return _shpGraph4_18; }
            set { _shpGraph4_18 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_16
        {
            get { return _shpGraph4_16; }
            set { _shpGraph4_16 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_16
        {
            get { return _lblTokuten4_16; }
            set { _lblTokuten4_16 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_17
        {
            get { return _lblTokuten4_17; }
            set { _lblTokuten4_17 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_18
        {
            get { return _lblTokuten4_18; }
            set { _lblTokuten4_18 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_17
        {
            get { return _shpGraph4_17; }
            set { _shpGraph4_17 = value; }
        }

        /// <summary>
        /// The run of suffixes 20 to 22 for prefix 4 is declared here as labels first, then shapes
        /// in descending order, 22, 21, 20. Order is irrelevant, but a search by suffix must cover
        /// both types.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_20
        {
            get { return _lblTokuten4_20; }
            set { _lblTokuten4_20 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_21
        {
            get { return _lblTokuten4_21; }
            set { _lblTokuten4_21 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_22
        {
            get { return _lblTokuten4_22; }
            set { _lblTokuten4_22 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_22
        {
            get { return _shpGraph4_22; }
            set { _shpGraph4_22 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_21
        {
            get { return _shpGraph4_21; }
            set { _shpGraph4_21 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Shape shpGraph4_20
        {
            get { return _shpGraph4_20; }
            set { _shpGraph4_20 = value; }
        }




        /// <summary>
        /// The prefix 1 block starts here. It holds Tokuten and Value labels at each suffix 3 + 4k
        /// for k = 0 to 5, which gives 3, 7, 11, 15, 19 and 23. It also holds Line controls at
        /// every one of those suffixes except 3, for 17 properties in all.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten1_23
        {
            get { return _lblTokuten1_23; }
            set { _lblTokuten1_23 = value; }
        }

        /// <summary>
        /// lblValue1_3 and lblTokuten1_3 are the only prefix 1 pair at suffix 3 without a Line.
        /// Tracing 3 + 4k, a Line exists only for k = 1 to 5.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue1_3
        {
            get { return _lblValue1_3; }
            set { _lblValue1_3 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten1_3
        {
            get { return _lblTokuten1_3; }
            set { _lblTokuten1_3 = value; }
        }

        /// <summary>
        /// Line is the ActiveReports control that draws a straight segment between two points,
        /// unlike Label, which shows text. Both are kept in fields through the same pattern.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line1_7
        {
            get { return _Line1_7; }
            set { _Line1_7 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten1_7
        {
            get { return _lblTokuten1_7; }
            set { _lblTokuten1_7 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue1_7
        {
            get { return _lblValue1_7; }
            set { _lblValue1_7 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line1_11
        {
            get { return _Line1_11; }
            set { _Line1_11 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue1_11
        {
            get { return _lblValue1_11; }
            set { _lblValue1_11 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten1_11
        {
            get { return _lblTokuten1_11; }
            set { _lblTokuten1_11 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line1_15
        {
            get { return _Line1_15; }
            set { _Line1_15 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue1_15
        {
            get { return _lblValue1_15; }
            set { _lblValue1_15 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten1_15
        {
            get { return _lblTokuten1_15; }
            set { _lblTokuten1_15 = value; }
        }

        /// <summary>
        /// Line1_19 and Line1_23 are declared together, ahead of the suffix 19 and 23 labels.
        /// Counting by declaration position would therefore misalign lines with labels, and
        /// matching must go by the suffix in the name.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line1_19
        {
            get { return _Line1_19; }
            set { _Line1_19 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line1_23
        {
            get { return _Line1_23; }
            set { _Line1_23 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue1_19
        {
            get { return _lblValue1_19; }
            set { _lblValue1_19 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten1_19
        {
            get { return _lblTokuten1_19; }
            set { _lblTokuten1_19 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue1_23
        {
            get { return _lblValue1_23; }
            set { _lblValue1_23 = value; }
        }

        /// <summary>
        /// The prefix 2 block repeats prefix 1 member for member, with 1 replaced by 2 in every
        /// name. It again holds 17 properties: six Tokuten labels, six Value labels and five Lines
        /// at suffixes 3 to 23.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten2_23
        {
            get { return _lblTokuten2_23; }
            set { _lblTokuten2_23 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue2_3
        {
            get { return _lblValue2_3; }
            set { _lblValue2_3 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten2_3
        {
            get { return _lblTokuten2_3; }
            set { _lblTokuten2_3 = value; }
        }

        /// <summary>
        /// As in prefix 1, the first Line of prefix 2 is at suffix 7. No Line2_3 appears among
        /// these properties.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line2_7
        {
            get { return _Line2_7; }
            set { _Line2_7 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten2_7
        {
            get { return _lblTokuten2_7; }
            set { _lblTokuten2_7 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue2_7
        {
            get { return _lblValue2_7; }
            set { _lblValue2_7 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line2_11
        {
            get { return _Line2_11; }
            set { _Line2_11 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue2_11
        {
            get { return _lblValue2_11; }
            set { _lblValue2_11 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten2_11
        {
            get { return _lblTokuten2_11; }
            set { _lblTokuten2_11 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line2_15
        {
            get { return _Line2_15; }
            set { _Line2_15 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue2_15
        {
            get { return _lblValue2_15; }
            set { _lblValue2_15 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten2_15
        {
            get { return _lblTokuten2_15; }
            set { _lblTokuten2_15 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line2_19
        {
            get { return _Line2_19; }
            set { _Line2_19 = value; }
        }

        /// <summary>
        /// Line2_23 closes the suffix series for prefix 2 lines. 23 is the last value of 3 + 4k
        /// with k = 5, and the same bound holds in each of prefixes 1, 2 and 3.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line2_23
        {
            get { return _Line2_23; }
            set { _Line2_23 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue2_19
        {
            get { return _lblValue2_19; }
            set { _lblValue2_19 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten2_19
        {
            get { return _lblTokuten2_19; }
            set { _lblTokuten2_19 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue2_23
        {
            get { return _lblValue2_23; }
            set { _lblValue2_23 = value; }
        }

        /// <summary>
        /// The prefix 3 block again follows the same 17 member layout, with Tokuten 3_23 declared
        /// first and the other suffixes following in the same order as prefixes 1 and 2.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten3_23
        {
            get { return _lblTokuten3_23; }
            set { _lblTokuten3_23 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue3_3
        {
            get { return _lblValue3_3; }
            set { _lblValue3_3 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten3_3
        {
            get { return _lblTokuten3_3; }
            set { _lblTokuten3_3 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line3_7
        {
            get { return _Line3_7; }
            set { _Line3_7 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten3_7
        {
            get { return _lblTokuten3_7; }
            set { _lblTokuten3_7 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue3_7
        {
            get { return _lblValue3_7; }
            set { _lblValue3_7 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line3_11
        {
            get { return _Line3_11; }
            set { _Line3_11 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue3_11
        {
            get { return _lblValue3_11; }
            set { _lblValue3_11 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten3_11
        {
            get { return _lblTokuten3_11; }
            set { _lblTokuten3_11 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line3_15
        {
            get { return _Line3_15; }
            set { _Line3_15 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue3_15
        {
            get { return _lblValue3_15; }
            set { _lblValue3_15 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten3_15
        {
            get { return _lblTokuten3_15; }
            set { _lblTokuten3_15 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Line Line3_19
        {
            get { return _Line3_19; }
            set { _Line3_19 = value; }
        }

        /// <summary>
        /// Line3_23 is the last Line among these properties. Prefix 4 has no Line in this set, only
        /// Shapes and Labels.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Line Line3_23
        {
            get { return _Line3_23; }
            set { _Line3_23 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue3_19
        {
            get { return _lblValue3_19; }
            set { _lblValue3_19 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten3_19
        {
            get { return _lblTokuten3_19; }
            set { _lblTokuten3_19 = value; }
        }

        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue3_23
        {
            get { return _lblValue3_23; }
            set { _lblValue3_23 = value; }
        }

        /// <summary>
        /// lblTokuten4_23 extends the prefix 4 Tokuten labels past the last shape suffix, 22. It is
        /// therefore the only prefix 4 Tokuten label without a Shape of the same suffix.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblTokuten4_23
        {
            get { return _lblTokuten4_23; }
            set { _lblTokuten4_23 = value; }
        }

        /// <summary>
        /// lblValue4_3 is the single Value label for prefix 4 in this set, at suffix 3, the start
        /// of the series 3 + 4k. No other prefix 4 Value label is declared among these properties.
        /// </summary>
        private GrapeCity.ActiveReports.SectionReportModel.Label lblValue4_3
        {
            get { return _lblValue4_3; }
            // Like the other setters, this one only stores the reference. A Label assigned here is
            // not laid out or positioned by the property itself.
            set { _lblValue4_3 = value; }
        }
    }
}
