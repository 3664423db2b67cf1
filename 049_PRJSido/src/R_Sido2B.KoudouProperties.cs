using System.Windows.Forms;
using GrapeCity.ActiveReports;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;
using GrapeCity.ActiveReports.Graphics;
using Shape = System.Drawing.Drawing2D;
using Microsoft.VisualBasic;
using GrapeCity.ActiveReports.Aggregates;
namespace PRJ_Sido
{
	/// <summary>
	/// R_Sido2B の概要の説明です。
	/// </summary>
	public partial class R_Sido2B : GrapeCity.ActiveReports.SectionReport
	{
		/// <summary>
		/// Label459 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label459
		{
			get { return _Label459; }
			set { _Label459 = value; }
		}

		/// <summary>
		/// Label453 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label453
		{
			get { return _Label453; }
			set { _Label453 = value; }
		}

		/// <summary>
		/// Label460 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label460
		{
			get { return _Label460; }
			set { _Label460 = value; }
		}

		/// <summary>
		/// Line2 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line2
		{
			get { return _Line2; }
			set { _Line2 = value; }
		}

		/// <summary>
		/// Label507 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label507
		{
			get { return _Label507; }
			set { _Label507 = value; }
		}

		/// <summary>
		/// Label508 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label508
		{
			get { return _Label508; }
			set { _Label508 = value; }
		}

		/// <summary>
		/// Label509 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label509
		{
			get { return _Label509; }
			set { _Label509 = value; }
		}

		/// <summary>
		/// Label510 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label510
		{
			get { return _Label510; }
			set { _Label510 = value; }
		}

		/// <summary>
		/// Label511 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label511
		{
			get { return _Label511; }
			set { _Label511 = value; }
		}

		/// <summary>
		/// Label512 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label512
		{
			get { return _Label512; }
			set { _Label512 = value; }
		}

		/// <summary>
		/// Label513 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label513
		{
			get { return _Label513; }
			set { _Label513 = value; }
		}

		/// <summary>
		/// Label514 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label514
		{
			get { return _Label514; }
			set { _Label514 = value; }
		}

		/// <summary>
		/// Label515 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label515
		{
			get { return _Label515; }
			set { _Label515 = value; }
		}

		/// <summary>
		/// Label516 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label516
		{
			get { return _Label516; }
			set { _Label516 = value; }
		}

		/// <summary>
		/// Label517 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label517
		{
			get { return _Label517; }
			set { _Label517 = value; }
		}

		/// <summary>
		/// Label518 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label518
		{
			get { return _Label518; }
			set { _Label518 = value; }
		}

		/// <summary>
		/// Label519 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label519
		{
			get { return _Label519; }
			set { _Label519 = value; }
		}

		/// <summary>
		/// Label520 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label520
		{
			get { return _Label520; }
			set { _Label520 = value; }
		}

		/// <summary>
		/// Label521 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label521
		{
			get { return _Label521; }
			set { _Label521 = value; }
		}

		/// <summary>
		/// Label522 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label522
		{
			get { return _Label522; }
			set { _Label522 = value; }
		}

		/// <summary>
		/// Label523 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label523
		{
			get { return _Label523; }
			set { _Label523 = value; }
		}

		/// <summary>
		/// Label524 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label524
		{
			get { return _Label524; }
			set { _Label524 = value; }
		}

		/// <summary>
		/// Label525 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label525
		{
			get { return _Label525; }
			set { _Label525 = value; }
		}

		/// <summary>
		/// Label526 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label526
		{
			get { return _Label526; }
			set { _Label526 = value; }
		}

		/// <summary>
		/// Label527 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label527
		{
			get { return _Label527; }
			set { _Label527 = value; }
		}

		/// <summary>
		/// Label528 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label528
		{
			get { return _Label528; }
			set { _Label528 = value; }
		}

		/// <summary>
		/// Label529 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label529
		{
			get { return _Label529; }
			set { _Label529 = value; }
		}

		/// <summary>
		/// Label530 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label530
		{
			get { return _Label530; }
			set { _Label530 = value; }
		}

		/// <summary>
		/// Label531 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label531
		{
			get { return _Label531; }
			set { _Label531 = value; }
		}

		/// <summary>
		/// Label532 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label532
		{
			get { return _Label532; }
			set { _Label532 = value; }
		}

		/// <summary>
		/// Label533 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label533
		{
			get { return _Label533; }
			set { _Label533 = value; }
		}

		/// <summary>
		/// Label534 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label534
		{
			get { return _Label534; }
			set { _Label534 = value; }
		}

		/// <summary>
		/// Label535 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label535
		{
			get { return _Label535; }
			set { _Label535 = value; }
		}

		/// <summary>
		/// Label314 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label314
		{
			get { return _Label314; }
			set { _Label314 = value; }
		}

		/// <summary>
		/// Label398 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label398
		{
			get { return _Label398; }
			set { _Label398 = value; }
		}

		/// <summary>
		/// Label151 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label151
		{
			get { return _Label151; }
			set { _Label151 = value; }
		}

		/// <summary>
		/// Label259 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label259
		{
			get { return _Label259; }
			set { _Label259 = value; }
		}

		/// <summary>
		/// Label264 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label264
		{
			get { return _Label264; }
			set { _Label264 = value; }
		}

		/// <summary>
		/// Label265 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label265
		{
			get { return _Label265; }
			set { _Label265 = value; }
		}

		/// <summary>
		/// Label266 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label266
		{
			get { return _Label266; }
			set { _Label266 = value; }
		}

		/// <summary>
		/// Label267 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label267
		{
			get { return _Label267; }
			set { _Label267 = value; }
		}

		/// <summary>
		/// Label268 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label268
		{
			get { return _Label268; }
			set { _Label268 = value; }
		}

		/// <summary>
		/// Label269 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label269
		{
			get { return _Label269; }
			set { _Label269 = value; }
		}

		/// <summary>
		/// Label270 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label270
		{
			get { return _Label270; }
			set { _Label270 = value; }
		}

		/// <summary>
		/// Label271 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label271
		{
			get { return _Label271; }
			set { _Label271 = value; }
		}

		/// <summary>
		/// Label272 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label272
		{
			get { return _Label272; }
			set { _Label272 = value; }
		}

		/// <summary>
		/// Label273 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label273
		{
			get { return _Label273; }
			set { _Label273 = value; }
		}

		/// <summary>
		/// Label275 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label275
		{
			get { return _Label275; }
			set { _Label275 = value; }
		}

		/// <summary>
		/// Label276 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label276
		{
			get { return _Label276; }
			set { _Label276 = value; }
		}

		/// <summary>
		/// Label277 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label277
		{
			get { return _Label277; }
			set { _Label277 = value; }
		}

		/// <summary>
		/// Line14 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line14
		{
			get { return _Line14; }
			set { _Line14 = value; }
		}

		/// <summary>
		/// Line15 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Line Line15
		{
			get { return _Line15; }
			set { _Line15 = value; }
		}

		/// <summary>
		/// Label278 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label278
		{
			get { return _Label278; }
			set { _Label278 = value; }
		}

		/// <summary>
		/// Label279 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label279
		{
			get { return _Label279; }
			set { _Label279 = value; }
		}

		/// <summary>
		/// Label280 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label280
		{
			get { return _Label280; }
			set { _Label280 = value; }
		}

		/// <summary>
		/// Label281 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label281
		{
			get { return _Label281; }
			set { _Label281 = value; }
		}

		/// <summary>
		/// Label282 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label282
		{
			get { return _Label282; }
			set { _Label282 = value; }
		}

		/// <summary>
		/// Label283 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label283
		{
			get { return _Label283; }
			set { _Label283 = value; }
		}

		/// <summary>
		/// Label284 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label284
		{
			get { return _Label284; }
			set { _Label284 = value; }
		}

		/// <summary>
		/// Label285 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label285
		{
			get { return _Label285; }
			set { _Label285 = value; }
		}

		/// <summary>
		/// Label286 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label286
		{
			get { return _Label286; }
			set { _Label286 = value; }
		}

		/// <summary>
		/// Label287 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label287
		{
			get { return _Label287; }
			set { _Label287 = value; }
		}

		/// <summary>
		/// Label288 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label288
		{
			get { return _Label288; }
			set { _Label288 = value; }
		}

		/// <summary>
		/// Label289 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label289
		{
			get { return _Label289; }
			set { _Label289 = value; }
		}

		/// <summary>
		/// Label290 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label290
		{
			get { return _Label290; }
			set { _Label290 = value; }
		}

		/// <summary>
		/// Label291 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label291
		{
			get { return _Label291; }
			set { _Label291 = value; }
		}

		/// <summary>
		/// Label292 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label292
		{
			get { return _Label292; }
			set { _Label292 = value; }
		}

		/// <summary>
		/// Label293 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label293
		{
			get { return _Label293; }
			set { _Label293 = value; }
		}

		/// <summary>
		/// Label304 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label304
		{
			get { return _Label304; }
			set { _Label304 = value; }
		}

		/// <summary>
		/// Label305 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label305
		{
			get { return _Label305; }
			set { _Label305 = value; }
		}

		/// <summary>
		/// Label306 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label306
		{
			get { return _Label306; }
			set { _Label306 = value; }
		}

		/// <summary>
		/// Label307 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label307
		{
			get { return _Label307; }
			set { _Label307 = value; }
		}

		/// <summary>
		/// Label308 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label308
		{
			get { return _Label308; }
			set { _Label308 = value; }
		}

		/// <summary>
		/// Label309 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label309
		{
			get { return _Label309; }
			set { _Label309 = value; }
		}

		/// <summary>
		/// Label310 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label310
		{
			get { return _Label310; }
			set { _Label310 = value; }
		}

		/// <summary>
		/// Label311 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label311
		{
			get { return _Label311; }
			set { _Label311 = value; }
		}

		/// <summary>
		/// Label312 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label312
		{
			get { return _Label312; }
			set { _Label312 = value; }
		}

		/// <summary>
		/// Label313 プロパティ
		/// </summary>
		private GrapeCity.ActiveReports.SectionReportModel.Label Label313
		{
			get { return _Label313; }
			set { _Label313 = value; }
		}
	}
}
