#pragma warning disable 1591

namespace PRJ_Sido
{
    /// <summary>
    /// R_Sido2 の概要の説明です。
    /// </summary>
    public partial class R_Sido2 : GrapeCity.ActiveReports.SectionReport
    {
		private GrapeCity.ActiveReports.SectionReportModel.Label Label262
		{
			get { return _Label262; }
			set { _Label262 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label263
		{
			get { return _Label263; }
			set { _Label263 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label274
		{
			get { return _Label274; }
			set { _Label274 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label294
		{
			get { return _Label294; }
			set { _Label294 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label295
		{
			get { return _Label295; }
			set { _Label295 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label296
		{
			get { return _Label296; }
			set { _Label296 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label297
		{
			get { return _Label297; }
			set { _Label297 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label298
		{
			get { return _Label298; }
			set { _Label298 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label299
		{
			get { return _Label299; }
			set { _Label299 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Line Line25
		{
			get { return _Line25; }
			set { _Line25 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Line Line26
		{
			get { return _Line26; }
			set { _Line26 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label300
		{
			get { return _Label300; }
			set { _Label300 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Line Line28
		{
			get { return _Line28; }
			set { _Line28 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Line Line29
		{
			get { return _Line29; }
			set { _Line29 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label301
		{
			get { return _Label301; }
			set { _Label301 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label302
		{
			get { return _Label302; }
			set { _Label302 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label303
		{
			get { return _Label303; }
			set { _Label303 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label315
		{
			get { return _Label315; }
			set { _Label315 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label316
		{
			get { return _Label316; }
			set { _Label316 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label317
		{
			get { return _Label317; }
			set { _Label317 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label318
		{
			get { return _Label318; }
			set { _Label318 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label319
		{
			get { return _Label319; }
			set { _Label319 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label320
		{
			get { return _Label320; }
			set { _Label320 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label321
		{
			get { return _Label321; }
			set { _Label321 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label322
		{
			get { return _Label322; }
			set { _Label322 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label323
		{
			get { return _Label323; }
			set { _Label323 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label324
		{
			get { return _Label324; }
			set { _Label324 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label325
		{
			get { return _Label325; }
			set { _Label325 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label326
		{
			get { return _Label326; }
			set { _Label326 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label327
		{
			get { return _Label327; }
			set { _Label327 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label328
		{
			get { return _Label328; }
			set { _Label328 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label329
		{
			get { return _Label329; }
			set { _Label329 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label330
		{
			get { return _Label330; }
			set { _Label330 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label337
		{
			get { return _Label337; }
			set { _Label337 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label338
		{
			get { return _Label338; }
			set { _Label338 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label339
		{
			get { return _Label339; }
			set { _Label339 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label340
		{
			get { return _Label340; }
			set { _Label340 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label341
		{
			get { return _Label341; }
			set { _Label341 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label342
		{
			get { return _Label342; }
			set { _Label342 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label343
		{
			get { return _Label343; }
			set { _Label343 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label344
		{
			get { return _Label344; }
			set { _Label344 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Line Line30
		{
			get { return _Line30; }
			set { _Line30 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Line Line31
		{
			get { return _Line31; }
			set { _Line31 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label345
		{
			get { return _Label345; }
			set { _Label345 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label346
		{
			get { return _Label346; }
			set { _Label346 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label347
		{
			get { return _Label347; }
			set { _Label347 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label348
		{
			get { return _Label348; }
			set { _Label348 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label349
		{
			get { return _Label349; }
			set { _Label349 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label352
		{
			get { return _Label352; }
			set { _Label352 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label353
		{
			get { return _Label353; }
			set { _Label353 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label354
		{
			get { return _Label354; }
			set { _Label354 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label355
		{
			get { return _Label355; }
			set { _Label355 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label356
		{
			get { return _Label356; }
			set { _Label356 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label357
		{
			get { return _Label357; }
			set { _Label357 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label358
		{
			get { return _Label358; }
			set { _Label358 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label359
		{
			get { return _Label359; }
			set { _Label359 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label360
		{
			get { return _Label360; }
			set { _Label360 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label361
		{
			get { return _Label361; }
			set { _Label361 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label362
		{
			get { return _Label362; }
			set { _Label362 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label363
		{
			get { return _Label363; }
			set { _Label363 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label364
		{
			get { return _Label364; }
			set { _Label364 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label365
		{
			get { return _Label365; }
			set { _Label365 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label366
		{
			get { return _Label366; }
			set { _Label366 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label367
		{
			get { return _Label367; }
			set { _Label367 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label368
		{
			get { return _Label368; }
			set { _Label368 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label369
		{
			get { return _Label369; }
			set { _Label369 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label370
		{
			get { return _Label370; }
			set { _Label370 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label371
		{
			get { return _Label371; }
			set { _Label371 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label372
		{
			get { return _Label372; }
			set { _Label372 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label373
		{
			get { return _Label373; }
			set { _Label373 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label374
		{
			get { return _Label374; }
			set { _Label374 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Line Line32
		{
			get { return _Line32; }
			set { _Line32 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Line Line33
		{
			get { return _Line33; }
			set { _Line33 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label375
		{
			get { return _Label375; }
			set { _Label375 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Line Line34
		{
			get { return _Line34; }
			set { _Line34 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Line Line35
		{
			get { return _Line35; }
			set { _Line35 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label376
		{
			get { return _Label376; }
			set { _Label376 = value; }
		}

		private GrapeCity.ActiveReports.SectionReportModel.Label Label377
		{
			get { return _Label377; }
			set { _Label377 = value; }
		}
	}
}
#pragma warning restore 1591
